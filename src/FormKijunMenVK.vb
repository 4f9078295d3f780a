''' <summary>
''' Generates three NC programs for a vertical two-way facing cut over a rectangular X/Y area: a
''' check program, a roughing program and a finish program. It also lets the user preview, time or
''' edit those programs. analysis validates every text box, parses the values into shared variables
''' and builds the three output paths. btnExe_Click and the display and time buttons each call
''' analysis first, then read those variables and the FilePath fields. chkList parses the cutting
''' height list in txtList into CutList/ListNo, and only heights below the Torisiro value are cut.
''' Settings and the list persist in KijunMenVK.ini beside the executable, written on closing and
''' read on load in one fixed line order.
''' </summary>
Public Class FormKijunMenVK
    ''' <summary>
    ''' Full paths of the roughing (FilePath), finish (FilePath2) and check (FilePath3) programs.
    ''' They are set by analysis and by the edit buttons, and read by the generator and the display
    ''' and time buttons.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    ''' <summary>
    ''' Returns True only when every field passes its check in turn, leaving the parsed values in
    ''' the shared variables that btnExe_Click and the display and time buttons read afterwards. The
    ''' first failing check shows its own message and returns False.
    ''' </summary>
    Private Function analysis(ByVal chk As Integer) As Boolean
        Try
        ' Blanks are rejected first so the conversions below never see an empty string. Any other
        ' non-numeric text makes CDbl or CInt throw; the Catch at the end shows that message and
        ' returns False.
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
        txtYmin.Text = "" _
       Or txtXmax.Text = "" Or txtYmax.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' Radius derived from the diameter, e.g. 10 gives 5.
        CutR = CutterD / 2.0#

        Pich = CDbl(txtPich.Text)
        MaxPich = CDbl(txtMaxPich.Text)
        ' The standard interval must be strictly below the limit, because btnExe_Click starts from
        ' Pich and only falls back to a smaller interval when the result exceeds MaxPich. Pich
        ' equal to MaxPich is rejected.
        If Pich <= 0 Or Pich >= MaxPich Then
            If English Then
                MsgBox("Input  0 < Standard Cutting Width < Limit Cutting Width", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("０＜平面ピッチ＜最大ピッチ　で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' CInt rounds fractional text to a whole number rather than rejecting it, so a value such
        ' as 0.4 becomes 0 and then fails the check below.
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
        If RapidZ <= 0 Then
            If English Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        Torisiro = CDbl(txtTorisiro.Text)
        ' Zero is accepted here, but with a non-negative list no height is below zero, so
        ' btnExe_Click then stops with its own message.
        If Torisiro < 0 Then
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

        ' Strict ordering guarantees XWide is positive, which the interval division in
        ' btnExe_Click relies on.
        If Xmin >= Xmax Or Ymin >= Ymax Then
            If English Then
                MsgBox("Maximum Value, Minimum Value, Order is incorrect.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("最大値／最小値の順序が正しくありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        XWide = Xmax - Xmin

        ' G92 = 1 selects the header that sets the work origin with G92 at the current position; 0
        ' selects an absolute rapid move to Z and then to X0Y0.
        If RdoBtnYes.Checked = True Then G92 = 1 Else G92 = 0

        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        End If

        ' Paths are folder plus a backslash plus the file name; the files themselves are not
        ' checked here.
        FilePath = txtDir.Text + "\" + txtFileAra.Text
        FilePath2 = txtDir.Text + "\" + txtFileSiage.Text
        FilePath3 = txtDir.Text + "\" + txtFileCheck.Text

        ' btnExe_Click passes 1 so the height list is re-read and validated. The display and time
        ' buttons pass 0 and skip chkList, so CutList keeps whatever was last parsed.
        If chk = 1 Then
            If chkList() = False Then
                Return False
            End If
        End If
        Imono = New Box(Xmin, Ymin, Xmax, Ymax)

        Return True

        Catch ex As Exception
            ' A conversion failure in any field lands here with the runtime message, and the
            ' method returns False.
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Validates, confirms overwriting, works out the X step and the pass count, picks the heights
    ''' to cut, then writes the check, roughing and finish programs in that order. The three writes
    ''' share X1, L, No and strZ.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click


        ' The thread culture is switched to invariant before writing and must be restored in
        ' Finally on every exit path.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            If analysis(1) = False Then Exit Sub

            ' A single prompt covers all three files; if any one exists, Cancel aborts before
            ' anything is written.
            If System.IO.File.Exists(FilePath) = True Or _
                System.IO.File.Exists(FilePath2) = True Or _
                System.IO.File.Exists(FilePath3) = True Then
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

           Dim i As Integer, L As Integer  'i=平面本数　　　L=リピート数
           Dim No As Integer  '切削高さリストのはじめの番号
           Dim j As Integer
           Dim X1 As Double, X2 As Double, DY As Integer
           Dim mY1 As Double = Ymin
           Dim mY2 As Double = Ymax
           Dim Z2 As Double  'Z
           Dim strZ As String  'Ｚ高さ変数欄
           Dim ts, ts2 As System.IO.StreamWriter

           'For 2WAY 
           i = Fix(XWide / Pich)
           ' i is how many whole Pich steps fit in the width. A width narrower than Pich gives 0,
           ' which is raised to 1 so the division never divides by zero; e.g. XWide 20, Pich 30
           ' gives i = 1 and X1 = 20.
           If i = 0 Then i = 1
           X1 = XWide / i
           ' If the equal step exceeds the limit, one more step is added. Example: XWide 100, Pich
           ' 30, MaxPich 32 gives i = 3 and X1 = 33.333 > 32, so i becomes 4 and X1 = 25. With
           ' MaxPich 40, X1 stays 33.333.
           If X1 > MaxPich Then
               i = i + 1
               X1 = XWide / i
           End If
           If i = 1 Then X1 = XWide
           ' L counts Y passes, one per step boundary, including both edges. For 3 steps there are
           ' 4 passes, at Xmin, Xmin+X1, Xmin+2·X1 and Xmax.
           L = i + 1

            ' i is reused as the list index. No becomes the first height strictly below Torisiro.
            ' Because chkList enforces a strictly descending list, every entry from No to ListNo
            ' is then below it too. Example: list 5, 3, 1 and Torisiro 4 give No = 2, so heights 3
            ' and 1 are cut.
            For i = 1 To ListNo
                If CutList(i) < Torisiro Then
                    No = i
                    Exit For
                End If
            Next
            ' No is still 0 when no entry is below Torisiro, including when the list is empty.
            If No = 0 Then
                If English Then
                    MsgBox("There is no Cutting Height below the Cutting Volume.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("取り代より低い切削高さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Exit Sub
            End If

            'For 2WAY 
            Label29.Text = Format(X1, "0.000")
            ' Label29 is formatted just above in the user's culture; from here on Format uses a
            ' period as the decimal separator, as the NC files require.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            ' A comment line listing the heights that will be cut, e.g. "( Z3.0 Z1.0 )".
            strZ = "("
            For i = No To ListNo
                strZ = strZ & " " & "Z" & Format(CutList(i), "0.0")
            Next
            strZ = strZ & " )"

            'Check File
            ts = New System.IO.StreamWriter(FilePath3)
            ' The check program touches the corners instead of cutting the area. It stops at each
            ' probe point with M01 (optional stop) followed by M03 to restart the spindle.
            ts.WriteLine("%")
            ts.WriteLine("(BASE PLANE -VERTICAL 2WAY CHECK -TOOL BASIS)")
            ts.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            ts.WriteLine("(X INTERVAL " & Format(X1, "0.00") & ")")
            ' Same origin header in all three programs; G90 sets absolute coordinates.
            If G92 = 1 Then
                ts.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                ts.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                ts.WriteLine("G00X0Y0")
            End If
            ts.WriteLine("S" & Format(Speed, "0"))
            ts.WriteLine("F" & Format(Feed, "0"))
            ts.WriteLine("M03")
            ts.WriteLine(strZ)

            ' Rapid to the (Xmin, Ymin) corner. The first height is reached by rapid and followed
            ' by a stop; later heights are fed down with G01.
            X2 = Xmin
            ts.WriteLine("G00X" & Format(X2, "0.000") & "Y" & Format(mY1, "0.000"))

            For i = No To ListNo
                Z2 = CutList(i)
                If i = No Then
                    ts.WriteLine("G00Z" & Format(Z2, "0.000"))
                    ts.WriteLine("M01")
                    ts.WriteLine("M03")
                Else
                    ts.WriteLine("G01Z" & Format(Z2, "0.000"))
                End If
            Next
            ' After the lowest height, feed one X step along the floor, stop, then retract.
            X2 = X2 + X1
            ts.WriteLine("G01X" & Format(X2, "0.000"))

            ts.WriteLine("M01")
            ts.WriteLine("M03")
            ts.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            ' Second probe point: the opposite (Xmax, Ymax) corner at the highest cut height, with
            ' a stop.
            X2 = Xmax
            ts.WriteLine("G00X" & Format(X2, "0.000") & "Y" & Format(mY2, "0.000"))
            Z2 = CutList(No)
            ts.WriteLine("G00Z" & Format(Z2, "0.000"))
            ts.WriteLine("M01")
            ts.WriteLine("M03")

           ' Every program ends the same way: retract, return to X0Y0, M05 spindle stop, M02
           ' program end, and the closing percent line.
           ts.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            ts.WriteLine("G00X0Y0")
            ts.WriteLine("M05")
            ts.WriteLine("M02")
            ts.WriteLine("%")

            ts.Close()


            'Roughing File
            ts = New System.IO.StreamWriter(FilePath)
            ' The roughing program repeats the full zigzag at each listed height from No down to
            ' ListNo, using Feed and Speed.
            ts.WriteLine("%")
            ts.WriteLine("(BASE PLANE -VERTICAL 2WAY ROUGHING -TOOL BASIS)")
            ts.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            ts.WriteLine("(X INTERVAL " & Format(X1, "0.00") & ")")

            If G92 = 1 Then
                ts.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                ts.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                ts.WriteLine("G00X0Y0")
            End If
            ts.WriteLine("S" & Format(Speed, "0"))
            ts.WriteLine("F" & Format(Feed, "0"))
            ts.WriteLine("M03")

            'ベース切削
            ts.WriteLine(strZ)

            For i = No To ListNo  'No=切削リストのスタート

                Z2 = CutList(i)
                ' DY is reset for every layer, so each layer starts at mY1 and feeds toward mY2.
                DY = 1
                ts.WriteLine("( --- Z " & Format(Z2, "0.000") & " --- )")

                For j = 1 To L
                    ' The last pass is pinned to Xmax so rounding in X1 cannot leave a strip; the
                    ' others are Xmin + (j−1)·X1.
                    If j = L Then X2 = Xmax Else X2 = Xmin + (j - 1) * X1
                    ' Pass 1 rapids to the start corner and plunges. Later passes step X by rapid
                    ' at depth, then feed Y to the far end when DY is positive or back to mY1 when
                    ' it is negative.
                    If DY > 0 Then
                        If j = 1 Then
                            ts.WriteLine("G00X" & Format(X2, "0.000") & "Y" & Format(mY1, "0.000"))
                            ts.WriteLine("G00Z" & Format(Z2, "0.000"))
                            ts.WriteLine("G01Y" & Format(mY2, "0.000"))
                        Else
                            ts.WriteLine("G00X" & Format(X2, "0.000"))
                            ts.WriteLine("G01Y" & Format(mY2, "0.000"))
                        End If
                    Else
                        ts.WriteLine("G00X" & Format(X2, "0.000"))
                        ts.WriteLine("G01Y" & Format(mY1, "0.000"))
                    End If
                    ' Flipping the sign makes the passes alternate direction. With L = 4, passes 1
                    ' and 3 run toward mY2 and passes 2 and 4 run toward mY1.
                    DY = DY * -1
                Next
                ' Retract to the rapid height between layers, before moving to the next layer's
                ' start corner.
                ts.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next
            ts.WriteLine("G00X0Y0")
            ts.WriteLine("M05")
            ts.WriteLine("M02")
            ts.WriteLine("%")

            ts.Close()

            'Profile File
            ts2 = New System.IO.StreamWriter(FilePath2)
            ' The finish program uses the same zigzag as one roughing layer, but only once at Z0
            ' and with FeedS/SpeedS.
            ts2.WriteLine("%")
            ts2.WriteLine("(BASE PLANE -VERTICAL 2WAY FINISH -TOOL BASIS)")
            ts2.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            ts2.WriteLine("(X INTERVAL " & Format(X1, "0.00") & ")")
            If G92 = 1 Then
                ts2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                ts2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                ts2.WriteLine("G00X0Y0")
            End If
            ts2.WriteLine("S" & Format(SpeedS, "0"))
            ts2.WriteLine("F" & Format(FeedS, "0"))
            ts2.WriteLine("M03")

            'Z高さは、０
            Z2 = 0.0#
            DY = 1
            For j = 1 To L
                ' Same X positions and direction alternation as the roughing layers, so the finish
                ' passes retrace the roughing pass lines.
                If j = L Then X2 = Xmax Else X2 = Xmin + (j - 1) * X1
                If DY > 0 Then
                    If j = 1 Then
                        ts2.WriteLine("G00X" & Format(X2, "0.000") & "Y" & Format(mY1, "0.000"))
                        ts2.WriteLine("G00Z" & Format(Z2, "0.000"))
                        ts2.WriteLine("G01Y" & Format(mY2, "0.000"))
                    Else
                        ts2.WriteLine("G00X" & Format(X2, "0.000"))
                        ts2.WriteLine("G01Y" & Format(mY2, "0.000"))
                    End If
                Else
                    ts2.WriteLine("G00X" & Format(X2, "0.000"))
                    ts2.WriteLine("G01Y" & Format(mY1, "0.000"))
                End If
                DY = DY * -1
            Next
            ts2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            ts2.WriteLine("G00X0Y0")
            ts2.WriteLine("M05")
            ts2.WriteLine("M02")
            ts2.WriteLine("%")

            ts2.Close()

            ' This message is reached only when all three files were written without an exception.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Any error from writing ends up here, and its message is
            ' shown. Files written before the error are left as they are.
            MsgBox(ex.Message)
        Finally
            ' Runs whether the method finishes, exits early or fails, so the user's culture is
            ' never left switched.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the current folder text, and the box changes only on OK.
        Me.FolderBrowserDialog1.SelectedPath = Me.txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtDir.Text = Me.FolderBrowserDialog1.SelectedPath
        End If
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, which saves the settings.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Re-parses the height list and saves every setting to KijunMenVK.ini. The line order must
    ''' stay the same as the reads in FormSlide_Load.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim i As Integer
            Dim buf As String
            Dim ts2 As System.IO.StreamWriter
            ' Parsing stops at the first blank line. Text that CDbl cannot convert jumps to the
            ' Catch before the file is opened, so the ini is then not rewritten.
            ListNo = 0
            MultiList = txtList.Lines
            For Each buf In MultiList
                If Trim(buf) = "" Then Exit For
                ListNo = ListNo + 1
                CutList(ListNo) = CDbl(Trim(buf))
            Next
            ts2 = New System.IO.StreamWriter(Curdr + "\KijunMenVK.ini")
            ts2.WriteLine(txtDia.Text)
            ts2.WriteLine(txtPich.Text)
            ts2.WriteLine(txtMaxPich.Text)
            ts2.WriteLine(txtFeed.Text)
            ts2.WriteLine(txtSpeed.Text)

            ts2.WriteLine(txtFeedS.Text)
            ts2.WriteLine(txtSpeedS.Text)

            ts2.WriteLine(txtZrapid.Text)
            ts2.WriteLine(txtTorisiro.Text)
            ts2.WriteLine(txtXmin.Text)
            ts2.WriteLine(txtYmin.Text)
            ts2.WriteLine(txtXmax.Text)
            ts2.WriteLine(txtYmax.Text)
            ' The origin choice is stored as "1" or "0"; the load handler turns it back into a
            ' radio button.
            If RdoBtnYes.Checked = True Then
                ts2.WriteLine("1")
            Else
                ts2.WriteLine("0")
            End If
            ts2.WriteLine(txtDir.Text)
            ts2.WriteLine(txtFileAra.Text)
            ts2.WriteLine(txtFileSiage.Text)
            ts2.WriteLine(txtFileCheck.Text)

            ' The count comes before the values, so the load handler knows how many lines to read.
            ts2.WriteLine(ListNo)

            For i = 1 To ListNo
                buf = CutList(i).ToString()
                ts2.WriteLine(buf)
            Next

            ts2.Close()
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\KijunMenVK.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "\KijunMenVK.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Restores the settings from KijunMenVK.ini if present, then relabels the controls in English
    ''' when English is set.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim buf As String
        Dim i As Integer
        ' Curdr fixes the ini location to the executable's folder; the closing handler uses the
        ' same value.
        Curdr = System.Windows.Forms.Application.StartupPath
        Try
            If System.IO.File.Exists(Curdr & "\KijunMenVK.ini") Then
                ' Reads fields in exactly the order FormSlide_Closing writes them; a missing or
                ' malformed line raises an exception that the Catch reports.
                Using ts As New System.IO.StreamReader(Curdr & "\KijunMenVK.ini")
                txtDia.Text = ts.ReadLine
                txtPich.Text = ts.ReadLine
                txtMaxPich.Text = ts.ReadLine
                txtFeed.Text = ts.ReadLine
                txtSpeed.Text = ts.ReadLine
                txtFeedS.Text = ts.ReadLine
                txtSpeedS.Text = ts.ReadLine

                txtZrapid.Text = ts.ReadLine
                txtTorisiro.Text = ts.ReadLine
                txtXmin.Text = ts.ReadLine
                txtYmin.Text = ts.ReadLine
                txtXmax.Text = ts.ReadLine
                txtYmax.Text = ts.ReadLine
                ' The line text is converted implicitly to a number; anything other than 1 selects
                ' the No button.
                G92 = ts.ReadLine
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = ts.ReadLine
                txtFileAra.Text = ts.ReadLine
                txtFileSiage.Text = ts.ReadLine
                txtFileCheck.Text = ts.ReadLine

                ' Reads exactly ListNo further lines and joins them with CRLF, rebuilding txtList
                ' one height per line.
                ListNo = ts.ReadLine
                txtList.Text = ""
                For i = 1 To ListNo
                    buf = ts.ReadLine
                    If i = 1 Then
                        Me.txtList.Text = buf
                    Else
                        Me.txtList.Text = Me.txtList.Text + vbCrLf + buf
                    End If
                Next
                ts.Close()
                End Using
            End If

            ' The labels are set only in English mode; otherwise the designer text stays.
            If English Then  'Changed English
                Me.Text = "BASE PLANE 2 WAY CUTTING  -------- Tool basis ---------  << Vertical>>"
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
                MsgBox(Curdr & "\KijunMenVK.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\KijunMenVK.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try

    End Sub

    '==== グラフチェックボタン ========================================
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        ' Previews the check program. analysis(0) rebuilds the paths without re-validating the
        ' list, and the file must already exist.
        Dim frm As New FormGraphKeyMizo
        If analysis(0) = False Then Exit Sub  'Check Error
        If System.IO.File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Check NC file.", "Confirmation")
            Else
                MessageBox.Show("チェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' A return value of 1 from ncplot1 is treated as failure, and the preview window is not
        ' opened.
        If ncplot1(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        ' The preview opens modally and is disposed when it closes.
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    '=== 荒取表示ボタン =================================
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        ' Same flow as the check preview, applied to the roughing file.
        Dim frm As New FormGraphKeyMizo
        If analysis(0) = False Then Exit Sub  'Check Error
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
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    '=== 仕上表示ボタン ====================================
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        ' Same flow as the check preview, applied to the finish file.
        Dim frm As New FormGraphKeyMizo
        If analysis(0) = False Then Exit Sub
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
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Clears the area and height fields only; tool, feed and file fields are kept.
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
    ''' Runs the list check on its own, so the user can see how the list parses without generating
    ''' files.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        Try
            chkList()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Parses txtList into CutList(1..ListNo) up to the first blank line. Warns if lines were
    ''' skipped, requires strictly descending non-negative heights, then shows the parsed list.
    ''' Returns False only on the order or sign rule.
    ''' </summary>
    Private Function chkList() As Boolean
        Dim chkLin As Integer
        Dim i As Integer, strs As String
        ListNo = 0
        MultiList = txtList.Lines
        ' The raw line count, compared below with the parsed count to detect a blank line that cut
        ' parsing short.
        chkLin = txtList.Lines.Length  '行数読み取り
        For Each strs In MultiList
            If Trim(strs) = "" Then Exit For
            ListNo = ListNo + 1
            CutList(ListNo) = CDbl(Trim(strs))
        Next
        ' A trailing line break also counts as a line, so this warning alone does not fail the
        ' check.
        If ListNo <> chkLin Then
            If English Then
                MsgBox("LIST:" & chkLin.ToString() & "  Lines Read:" & ListNo.ToString() & " Lines" & vbCrLf & "There is a Blank Line. If it's a Last Line,No matter.")
            Else
                MsgBox("リスト：" & chkLin.ToString() & " 行　  読み取り：" & ListNo.ToString() & " 行" & vbCrLf & "切削高さリストに空白行があります。　最後の改行の場合は問題ありません。")
            End If
        End If

        For i = 1 To ListNo
            ' AndAlso keeps the neighbour comparison from reading past ListNo on the last entry.
            ' Example: 5, 3, 3 fails on the equal pair, and 5, 3, -1 fails on the sign.
            If (i < ListNo AndAlso CutList(i) <= CutList(i + 1)) Or CutList(i) < 0 Then
                If English Then
                    MsgBox("Cutting Height List need to Decrese, and No same Line, no Minus value.")
                Else
                    MsgBox("切削高さリストは、同じ高さが無いように、高い順に並べて下さい。また、マイナス値は入力できません。")
                End If
                Return False
            End If
        Next
        ' Builds the confirmation text with one height per line.
        strs = ""
        For i = 1 To ListNo
            strs = strs & vbCrLf & CutList(i).ToString()
        Next
        If English Then
            MsgBox("Cutting Height List " & strs)
        Else
            MsgBox("切削高さリスト " & strs)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the check path from the current boxes without calling analysis, then opens it in
    ''' the configured editor.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        Dim Ret As Double
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text + "\" + txtFileCheck.Text
        ' The path is wrapped in double quotes so folders with spaces pass as one argument; style
        ' 1 shows the editor window normally with focus.
        Ret = Shell(UseEditor + " " + Chr(34) + FilePath3 + Chr(34) + " ", 1)
    End Sub
    ''' <summary>
    ''' Same as the check edit button, for the roughing file.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        Dim Ret As Double
        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text + "\" + txtFileAra.Text
        Ret = Shell(UseEditor + " " + Chr(34) + FilePath + Chr(34) + " ", 1)
    End Sub
    ''' <summary>
    ''' Same as the check edit button, for the finish file.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        Dim Ret As Double

        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text + "\" + txtFileSiage.Text
        Ret = Shell(UseEditor + " " + Chr(34) + FilePath2 + Chr(34) + " ", 1)
    End Sub

   
    ''' <summary>
    ''' Validates through analysis(0), requires the roughing file to exist, then shows the result of
    ''' GetNcTime in the time window.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim frm As New FormNcTime
        If analysis(0) = False Then Exit Sub
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' The rapid height is passed on in Pmd(3) before GetNcTime reads the file.
        Pmd(3) = RapidZ  '基準面　Z

        ' A return value of 1 from GetNcTime is treated as failure, and the time window is not
        ' opened.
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

    ''' <summary>
    ''' Same flow as the roughing time button, applied to the finish file.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim frm As New FormNcTime
        If analysis(0) = False Then Exit Sub
        If System.IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ  '基準面　Z
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        frm.LblFile.Text = txtFileSiage.Text
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
