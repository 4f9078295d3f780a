' Collects tool, feed, height-list and rectangle settings for a horizontal face-milling job and
' checks them into shared program-wide variables. It then writes three G-code files: a check
' program, a multi-level roughing program and a single-level finishing program. analysis converts
' and checks the text boxes, and it must succeed before any file is generated, plotted or timed.
' With argument 1 it also runs chkList, which rebuilds CutList and ListNo from the height list.
' The three path fields are filled by analysis or by the edit buttons and read by the generate,
' plot, time and edit handlers. Settings round-trip through KijunMen2.ini in the startup folder:
' Load reads them in a fixed line order and FormClosing writes them back in that same order.
Option Explicit On

Imports System.IO

Public Class FormKijunMen2

    ''' <summary>
    ''' Full path of the roughing program. It is set by analysis and btnEditR_Click and read by
    ''' generation, plotting and timing.
    ''' </summary>
    Dim FilePath As String
    ''' <summary>
    ''' Full path of the finishing program, built from txtFileSiage by analysis or btnEditF_Click.
    ''' </summary>
    Dim FilePath2 As String
    ''' <summary>
    ''' Full path of the check program, built from txtFileCheck by analysis or btnEditC_Click.
    ''' </summary>
    Dim FilePath3 As String

    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first rule that fails, showing a message
    ''' in the current language and returning False. True means the shared numbers, G92, Hosei, the
    ''' three paths and Imono are all set. Passing chk=1 also validates the cutting height list.
    ''' </summary>
    Private Function analysis(ByVal chk As Integer) As Boolean 'chk=1 list case
        'chk=0 ..default kaiseki zumi

        If txtZrapid.Text = "" Or txtPich.Text = "" Or txtMaxPich.Text = "" Or txtDia.Text = "" Or _
            txtFeed.Text = "" Or txtSpeed.Text = "" Or _
            txtFeedS.Text = "" Or txtSpeedS.Text = "" Or _
            txtXplus.Text = "" Or _
            txtTorisiro.Text = "" Or txtXmin.Text = "" Or txtYmin.Text = "" Or _
                                                   txtXmax.Text = "" Or txtYmax.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank.", vbOKOnly, "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", vbOKOnly, "エラー！")
            End If
            Return False
        End If

        ' Each text is converted to a number implicitly on assignment. Non-numeric text raises an
        ' exception, which the Catch below reports before returning False.
        Try
        CutterD = txtDia.Text
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        ' The tool radius offsets every pass, so that the cutter edge rather than its centre
        ' reaches the overrun and strip limits.
        CutR = CutterD / 2
        Pich = txtPich.Text
        MaxPich = txtMaxPich.Text
        ' Pitch must lie strictly between 0 and MaxPich. btnExe_Click relies on Pich < MaxPich to
        ' keep the adjusted Y step within the limit.
        If Pich <= 0 Or Pich >= MaxPich Then
            If English = True Then
                MsgBox("Input  0 < Standard Cutting Width < Limit Cutting Width", vbOKOnly, "Error!")
            Else
                MsgBox("０＜平面ピッチ＜最大ピッチ　で入力してください。", vbOKOnly, "エラー！")
            End If
            Return False
        End If

        Feed = txtFeed.Text
        Speed = txtSpeed.Text
        FeedS = txtFeedS.Text
        SpeedS = txtSpeedS.Text
        If Feed <= 0 Or Speed <= 0 Or _
            FeedS <= 0 Or SpeedS <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("送り速度、または回転数が、０かマイナスです。", vbOKOnly, "エラー！")

            End If
            Return False
        End If

        ' Rapid height must be above zero, because it is the retract height between levels and at
        ' the end of each program.
        RapidZ = txtZrapid.Text
        If RapidZ <= 0 Then
            If English = True Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", vbOKOnly, "エラー！")
            End If
            Return False
        End If

        ' The extension may be zero. It pushes every X pass beyond the rectangle at both ends.
        AddLen = txtXplus.Text
        If AddLen < 0 Then
            If English = True Then
                MsgBox("Extended Length is Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("突き抜け量にマイナス値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        End If

        ' Stock allowance: btnExe_Click machines only the heights in CutList that lie below this
        ' value.
        Torisiro = txtTorisiro.Text
        If Torisiro < 0 Then
            If English = True Then
                MsgBox("Cutting Volume is Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("取り代にマイナス値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        End If

        Xmin = txtXmin.Text
        Ymin = txtYmin.Text
        Xmax = txtXmax.Text
        Ymax = txtYmax.Text
        ' Equal minimum and maximum values are rejected, so YWide is always positive when the step
        ' count is derived from it.
        If Xmin >= Xmax Or Ymin >= Ymax Then
            If English = True Then
                MsgBox("Maximum Value, Minimum Value, Order is incorrect.", vbOKOnly, "Error!")
            Else
                MsgBox("最大値／最小値の順序が正しくありません。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        ' Y width of the rectangle, which btnExe_Click divides into passes.
        YWide = Ymax - Ymin
        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly, "Error!")
            Return False
        End Try

        ' With G92 set to 1, each program starts by declaring the current position as X0 Y0 at the
        ' rapid height. With 0, rapid moves to those points are written instead.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' Hosei selects the three extra passes appended to the finishing program.
        If rdbHoseiAri.Checked = True Then
            Hosei = True
        Else
            Hosei = False
        End If

        ' The file-name check runs only after all numeric values have passed.
        If txtDir.Text = "" Or txtFileAra.Text = "" Or _
                                txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        End If

        FilePath = txtDir.Text & "\" & txtFileAra.Text
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text

        ' Only generation passes 1. The plot and time buttons use whatever list is already in
        ' CutList.
        If chk = 1 Then
            If chkList() = False Then
                Return False
            End If
        End If

        ' The Box is built from the checked bounds and stored in the shared Imono.
        Imono = New Box(Xmin, Ymin, Xmax, Ymax)

        Return True

    End Function

    ''' <summary>
    ''' After validation and an overwrite prompt, this writes the check, roughing and finishing
    ''' programs in that order. All three share the step count j, the Y step RekX and the X limits
    ''' ShaX and ShaX2. Formatting runs under the invariant culture so decimals are written with a
    ''' point, and Finally restores the caller's culture even when writing fails.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnExe.Click

        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try

            If analysis(1) = False Then
                Exit Sub
            End If
            ' One prompt covers all three files. OK overwrites every one of them that exists.
            If System.IO.File.Exists(FilePath) = True _
                Or System.IO.File.Exists(FilePath2) = True _
                Or System.IO.File.Exists(FilePath3) = True _
                Then
                If English = True Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            Dim j, lev, k As Integer
            Dim ShaX, ShaX2 As Double
            Dim RekX, Rekz As Double
            Dim Kohojiku1 As String

            ' X ends of every pass: the rectangle edge plus the extension plus one radius, so the
            ' tool clears the material on both sides. Example: Xmin 0, Xmax 200, extension 5 and
            ' diameter 10 give ShaX 210 and ShaX2 -10.
            ShaX = Xmax + AddLen + CutR
            ShaX2 = Xmin - AddLen - CutR

            ' The step count is the width divided by the standard pitch, truncated and at least 1.
            ' RekX is the actual step that splits the width into equal parts.
            j = Fix(YWide / Pich)
            If j = 0 Then
                j = 1
            End If

            RekX = YWide / j
            ' One extra step is always enough, because with j+1 steps RekX falls below Pich, which
            ' is under MaxPich. Example: width 100, Pich 45 and MaxPich 48 give j 2 and RekX 50 >
            ' 48, so j becomes 3 and RekX 33.333.
            If RekX > MaxPich Then
                j = j + 1
                RekX = YWide / j
            End If

            'newvalue make
            Dim kk As Integer
            ' chkList keeps CutList descending, so lev is the highest height below the allowance
            ' and every later entry is cut as well. Example: heights 10, 5, 2, 0 with allowance 6
            ' give lev 2 and levels 5, 2, 0. lev stays 0 when no height qualifies.
            Dim n1 As Integer = ListNo
            For kk = 1 To n1
                If CutList(kk) < Torisiro Then
                    lev = kk
                    Exit For
                End If
            Next kk
            If lev = 0 Then
                If English = True Then
                    MsgBox("There is no Cutting Height below Cutting Volume.", vbOKOnly, "Error!")
                Else
                    MsgBox("取り代より低い切削高さがありません。", vbOKOnly, "エラー！")
                End If
                Exit Sub
            End If

            ' This is shown before the culture switch, so the label uses the user's own decimal
            ' separator.
            Label29.Text = Format(RekX, "0.000")
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            ' Builds the comment line listing the machined heights, for example "( Z5.0 Z2.0 Z0.0
            ' )". It goes into the check and roughing programs.
            Kohojiku1 = "("
            For k = lev To ListNo
                Kohojiku1 = Kohojiku1 & " Z" & Format(CutList(k), "0.0")
            Next k
            Kohojiku1 = Kohojiku1 & " )"

            Dim fw As StreamWriter
            Dim fwa As StreamWriter
            ' Check program: it visits key points of the roughing path with M01 optional stops,
            ' each followed by M03 to restart the spindle.
            fw = New StreamWriter(FilePath3)

            fw.WriteLine("%")
            fw.WriteLine("(BASE PLANE -HORIZONTAL SPIRAL CHECK -PRODUCT BASIS)")
            fw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            fw.WriteLine("(Y INTERVAL " & Format(RekX, "0.000") & ")")
            If G92 = 1 Then
                fw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                fw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                fw.WriteLine("G00X0Y0")
            End If
            ' Spindle speed and feed are written as whole numbers.
            fw.WriteLine("S" & Format(Speed, "0"))
            fw.WriteLine("F" & Format(Feed, "0"))
            fw.WriteLine("M03")
            fw.WriteLine(Kohojiku1)

            Dim RekYp, Rekys, Rekyr As Double

            ' Y of the first roughing pass, which is the first lower strip boundary minus a
            ' radius, taken at the ShaX end.
            RekYp = Ymin + RekX - CutR
            fw.WriteLine("G00X" & Format(ShaX, "0.000") & "Y" & Format(RekYp, "0.000"))

            ' Descends through every machined level at that point. It stops once at the first
            ' level, and the deeper levels use G01 so the tool feeds down.
            For k = lev To ListNo
                Rekz = CutList(k)
                If k = lev Then
                    fw.WriteLine("G00Z" & Format(Rekz, "0.000"))
                    fw.WriteLine("M01")
                    fw.WriteLine("M03")
                Else
                    fw.WriteLine("G01Z" & Format(Rekz, "0.000"))
                End If
            Next k

            ' Feeds one step in Y at the lowest level, then stops again before retracting.
            RekYp = RekYp + RekX
            fw.WriteLine("G01Y" & Format(RekYp, "0.000"))
            fw.WriteLine("M01")
            fw.WriteLine("M03")
            fw.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            ' Y of the second roughing pass, the first upper strip boundary plus a radius. This
            ' point is checked only at the highest machined level.
            RekYp = Ymax - RekX + CutR
            fw.WriteLine("G00X" & Format(ShaX2, "0.000") & "Y" & Format(RekYp, "0.000"))
            Rekz = CutList(lev)
            fw.WriteLine("G00Z" & Format(Rekz, "0.000"))
            fw.WriteLine("M01")
            fw.WriteLine("M03")
            fw.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            fw.WriteLine("G00X0Y0")
            fw.WriteLine("M05")
            fw.WriteLine("M02")
            fw.WriteLine("%")
            fw.Close()

            ' Roughing program: the same header, then the full pass pattern at each machined
            ' level, retracting to the rapid height after each level.
            fw = New StreamWriter(FilePath)

            fw.WriteLine("%")
            fw.WriteLine("(BASE PLANE -HORIZONTAL SPIRAL ROUGHING -PRODUCT BASIS)")
            fw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            fw.WriteLine("(Y INTERVAL " & Format(RekX, "0.000") & ")")
            If G92 = 1 Then
                fw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                fw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                fw.WriteLine("G00X0Y0")
            End If
            fw.WriteLine("S" & Format(Speed, "0"))
            fw.WriteLine("F" & Format(Feed, "0"))
            fw.WriteLine("M03")
            fw.WriteLine(Kohojiku1)

            Dim im2, xDir As Integer

            For k = lev To ListNo
                Rekz = CutList(k)
                ' Each level restarts with the whole band Rekys..Rekyr and with a first pass
                ' running from ShaX toward ShaX2.
                xDir = 1
                Rekys = Ymin
                Rekyr = Ymax
                fw.WriteLine("( --- Z " & Format(Rekz, "0.000") & " --- )")
                ' Passes alternate between the lower and upper edge of the remaining band. Each
                ' moves that edge inward by RekX and places the tool a radius inside it, and the
                ' last pass runs along the band's centre. Example: Y 0..100, RekX 33.333 and
                ' radius 5 give passes at Y 28.333, 71.667, then 50.
                For im2 = 1 To j
                    If im2 = j Then
                        RekYp = (Rekys + Rekyr) / 2
                    Else
                        If xDir > 0 Then
                            Rekys = Rekys + RekX
                            RekYp = Rekys - CutR
                        Else
                            Rekyr = Rekyr - RekX
                            RekYp = Rekyr + CutR
                        End If
                    End If
                    ' Odd passes cut from ShaX to ShaX2 and even passes cut back. Only the first
                    ' pass rapids over its start point and plunges; later passes just shift Y at
                    ' depth and then feed.
                    If xDir > 0 Then
                        If im2 = 1 Then
                            fw.WriteLine("G00X" & Format(ShaX, "0.000") & "Y" & Format(RekYp, "0.000"))
                            fw.WriteLine("G00Z" & Format(Rekz, "0.000"))
                            fw.WriteLine("G01X" & Format(ShaX2, "0.000"))
                        Else
                            fw.WriteLine("G00Y" & Format(RekYp, "0.000"))
                            fw.WriteLine("G01X" & Format(ShaX2, "0.000"))
                        End If
                    Else
                        fw.WriteLine("G00Y" & Format(RekYp, "0.000"))
                        fw.WriteLine("G01X" & Format(ShaX, "0.000"))
                    End If
                    xDir = xDir * -1
                Next im2
                fw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next k

            fw.WriteLine("G00X0Y0")
            fw.WriteLine("M05")
            fw.WriteLine("M02")
            fw.WriteLine("%")
            fw.Close()

            ' Finishing program: the same pass pattern at a single level, using the finishing
            ' speed and feed and no height comment.
            fwa = New StreamWriter(FilePath2)

            fwa.WriteLine("%")
            fwa.WriteLine("(BASE PLANE -HORIZONTAL SPIRAL FINISH -PRODUCT BASIS)")
            fwa.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            fwa.WriteLine("(Y INTERVAL " & Format(RekX, "0.000") & ")")
            If G92 = 1 Then
                fwa.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                fwa.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                fwa.WriteLine("G00X0Y0")
            End If
            fwa.WriteLine("S" & Format(SpeedS, "0"))
            fwa.WriteLine("F" & Format(FeedS, "0"))
            fwa.WriteLine("M03")

            ' The finishing depth is fixed at Z0, so neither CutList nor the allowance affects it.
            Rekz = 0
            xDir = 1
            Rekys = Ymin
            Rekyr = Ymax

            For im2 = 1 To j
                If im2 = j Then
                    RekYp = (Rekys + Rekyr) / 2
                Else
                    If xDir > 0 Then
                        Rekys = Rekys + RekX
                        RekYp = Rekys - CutR
                    Else
                        Rekyr = Rekyr - RekX
                        RekYp = Rekyr + CutR
                    End If
                End If
                If xDir > 0 Then
                    If im2 = 1 Then
                        fwa.WriteLine("G00X" & Format(ShaX, "0.000") & "Y" & Format(RekYp, "0.000"))
                        fwa.WriteLine("G00Z" & Format(Rekz, "0.000"))
                        fwa.WriteLine("G01X" & Format(ShaX2, "0.000"))

                    Else
                        fwa.WriteLine("G00Y" & Format(RekYp, "0.000"))
                        fwa.WriteLine("G01X" & Format(ShaX2, "0.000"))
                    End If
                Else
                    fwa.WriteLine("G00Y" & Format(RekYp, "0.000"))
                    fwa.WriteLine("G01X" & Format(ShaX, "0.000"))
                End If
                xDir = xDir * -1
            Next im2

            '''''''''''HOSEI

            If Hosei Then
                fwa.WriteLine("(--- HOSEI ---)")
                ' xDir has already flipped after the last pass, so xDir > 0 means the tool sits at
                ' ShaX and xDir < 0 means it sits at ShaX2. Either branch re-cuts the centre line
                ' toward the far end, then cuts one RekX to each side of it. Example: j 3 leaves
                ' xDir at -1 with the tool at ShaX2, so the Else branch runs.
                If xDir > 0 Then
                    fwa.WriteLine("G01X" & Format((ShaX2), "0.000"))
                    fwa.WriteLine("G00Y" & Format((RekYp - RekX), "0.000"))
                    fwa.WriteLine("G01X" & Format((ShaX), "0.000"))
                    fwa.WriteLine("G00Y" & Format((RekYp + RekX), "0.000"))
                    fwa.WriteLine("G01X" & Format((ShaX2), "0.000"))
                Else
                    fwa.WriteLine("G01X" & Format((ShaX), "0.000"))
                    fwa.WriteLine("G00Y" & Format((RekYp + RekX), "0.000"))
                    fwa.WriteLine("G01X" & Format((ShaX2), "0.000"))
                    fwa.WriteLine("G00Y" & Format((RekYp - RekX), "0.000"))
                    fwa.WriteLine("G01X" & Format((ShaX), "0.000"))

                End If

            End If

            fwa.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            fwa.WriteLine("G00X0Y0")
            fwa.WriteLine("M05")
            fwa.WriteLine("M02")
            fwa.WriteLine("%")
            fwa.Close()

            ' This is reached only after all three files have been written and closed.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Any exception, whether from opening, writing or conversion, is reported here, and
            ' none of the later files are written.
            MsgBox(ex.Message)
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try

    End Sub

    ''' <summary>
    ''' Opens the folder picker at the current directory text. Cancelling leaves the text unchanged.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text

        If (FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the form's settings to KijunMen2.ini on close. The height list is reparsed here
    ''' without the order check, so the saved list is exactly what was typed, up to the first blank
    ''' line.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As System.Object, _
                                      ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                      Handles MyBase.FormClosing

        Try

            Dim Kugiri As String
            Dim i As Integer
            Dim Line As String

            ' Reading stops at the first blank line, so any later lines are dropped from the saved
            ' list.
            ListNo = 0
            MultiList = txtList.Lines
            For Each Line In MultiList
                If Trim(Line) = "" Then
                    Exit For
                End If
                ListNo = ListNo + 1
                ' A line that will not convert throws before the ini is opened, so nothing is
                ' saved. The handler never sets Cancel, so the form closes anyway.
                CutList(ListNo) = Trim(Line)
            Next

            ' These lines must stay in the order FormSlide_Load reads them. The revision option is
            ' not among the values written.
            Kugiri = Curdr & "\KijunMen2.ini"
            Dim fwa As New StreamWriter(Kugiri)

            Kugiri = txtDia.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtPich.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtMaxPich.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtFeed.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtSpeed.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtFeedS.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtSpeedS.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtZrapid.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtXplus.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtTorisiro.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtXmin.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtYmin.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtXmax.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtYmax.Text
            fwa.WriteLine(Kugiri)
            If RdoBtnYes.Checked = True Then
                fwa.WriteLine("1")
            Else
                fwa.WriteLine("0")
            End If
            Kugiri = txtDir.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtFileAra.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtFileSiage.Text
            fwa.WriteLine(Kugiri)
            Kugiri = txtFileCheck.Text
            fwa.WriteLine(Kugiri)

            ' The count comes before the values so that Load knows how many lines to read.
            fwa.WriteLine(ListNo)
            For i = 1 To ListNo
                Kugiri = CutList(i).ToString
                fwa.WriteLine(Kugiri)
            Next i


            fwa.Close()
        Catch ex As Exception

            If English = True Then
                MsgBox(Curdr & "\KijunMen2.ini file is can't Write." & vbCrLf & ex.Message, vbOKOnly, "Error!")
            Else
                MsgBox(Curdr & "\KijunMen2.iniファイルが書き込めません。" & vbCrLf & ex.Message, vbOKOnly, "エラー！")
            End If
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Sets Curdr to the startup folder and restores the last settings from KijunMen2.ini when that
    ''' file exists. It then applies English captions when English is set.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        Curdr = System.Windows.Forms.Application.StartupPath

        Try

            If System.IO.File.Exists(Curdr & "\KijunMen2.ini") = True Then
                Dim Kugiri As String
                Dim i As Integer
                Kugiri = Curdr & "\KijunMen2.ini"
                Using fr As New StreamReader(Kugiri)

                txtDia.Text = fr.ReadLine()
                txtPich.Text = fr.ReadLine()
                txtMaxPich.Text = fr.ReadLine()
                txtFeed.Text = fr.ReadLine()
                txtSpeed.Text = fr.ReadLine()
                txtFeedS.Text = fr.ReadLine()
                txtSpeedS.Text = fr.ReadLine()
                txtZrapid.Text = fr.ReadLine()
                txtXplus.Text = fr.ReadLine()
                txtTorisiro.Text = fr.ReadLine()
                txtXmin.Text = fr.ReadLine()
                txtYmin.Text = fr.ReadLine()
                txtXmax.Text = fr.ReadLine()
                txtYmax.Text = fr.ReadLine()
                ' The G92 line is converted to a number, and any value other than 1 selects No.
                G92 = fr.ReadLine()
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = fr.ReadLine()
                txtFileAra.Text = fr.ReadLine()
                txtFileSiage.Text = fr.ReadLine()
                txtFileCheck.Text = fr.ReadLine()
                ' The heights are rejoined with CRLF, so the list box shows one per line as
                ' chkList and FormClosing expect.
                ListNo = fr.ReadLine()
                txtList.Text = ""
                For i = 1 To ListNo
                    Kugiri = fr.ReadLine()
                    If i = 1 Then
                        txtList.Text = Kugiri
                    Else
                        txtList.Text = txtList.Text & vbCrLf & Kugiri
                    End If

                Next i
                fr.Close()
                End Using
            End If


            ' The captions sit inside the Try after the ini read, so a read failure skips them.
            If English = True Then
                Me.Text = "BASE PLANE SPIRAL CUTTING  ------- Product basis ------- << Horizontal >>"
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
            If English = True Then
                MsgBox(Curdr & "\KijunMen2.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\KijunMen2.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
            Exit Sub

        End Try


    End Sub

    ''' <summary>
    ''' Plots the existing check program. analysis(0) refreshes the paths, and a return of 1 from
    ''' ncplot1 keeps the graph form from opening.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles BtnDispC.Click
        Dim form2 As New FormGraphKijunMen

        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath3) = False Then
            If English = True Then
                MessageBox.Show("There is no Check NC file.", "Confirmation")
            Else
                MessageBox.Show("チェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        If ncplot1(FilePath3) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        Call form2.ShowDialog()
        form2.Dispose()

    End Sub

    ''' <summary>
    ''' Same flow as the check plot, but for the roughing program.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles BtnDispA.Click
        Dim form2 As New FormGraphKijunMen

        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        If ncplot1(FilePath) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        Call form2.ShowDialog()
        form2.Dispose()

    End Sub

    ''' <summary>
    ''' Same flow as the check plot, but for the finishing program.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles BtnDispS.Click
        Dim form2 As New FormGraphKijunMen

        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        If ncplot1(FilePath2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        Call form2.ShowDialog()
        form2.Dispose()

    End Sub


    ''' <summary>
    ''' Clears only the workpiece fields. Tool, feed, list and file settings are kept.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDelXY.Click
        txtZrapid.Text = ""
        txtTorisiro.Text = ""
        txtXplus.Text = ""
        txtXmin.Text = ""
        txtYmin.Text = ""
        txtXmax.Text = ""
        txtYmax.Text = ""
    End Sub

    ''' <summary>
    ''' Runs the list check on its own. The Try catches conversion errors from non-numeric lines.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnList.Click
        Try
            chkList()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ListNo and the 1-based CutList from the list box, and warns when a blank line cut
    ''' the reading short. It then rejects the list unless it is strictly descending and
    ''' non-negative. On success it shows the parsed heights and returns True.
    ''' </summary>
    Private Function chkList() As Boolean

        Dim i, n2 As Integer
        Dim Line As String

        ListNo = 0
        MultiList = txtList.Lines
        n2 = txtList.Lines.Length
        For Each Line In MultiList
            If Trim(Line) = "" Then
                Exit For
            End If
            ListNo = ListNo + 1
            CutList(ListNo) = Trim(Line)
        Next
        ' This is only a warning. A trailing line break also adds an empty element to Lines, so
        ' "10", "5", "" gives n2 3 and ListNo 2.
        If ListNo <> n2 Then
            If English = True Then
                MsgBox("LIST:" & n2.ToString & "  Lines Read:" & ListNo.ToString & " Lines" & vbCrLf & _
                "There is a Blank Line. If it's a Last Line,No matter.")
            Else
                MsgBox("リスト：" & n2.ToString & " 行　  読み取り：" & ListNo.ToString & " 行" & vbCrLf & _
                "切削高さリストに空白行があります。　最後の改行の場合は問題ありません。")
            End If
        End If

        ' The test on <= also rejects equal heights.
        For i = 1 To ListNo
            ' Example: 10, 5, 5 fails at i 2, and 10, 5, -1 fails on the negative entry.
            If (i < ListNo AndAlso CutList(i) <= CutList(i + 1)) Or _
                CutList(i) < 0 Then
                If English = True Then
                    MsgBox("Cutting Height List need to Decrese, and No same Line, no Minus value.")
                Else
                    MsgBox("切削高さリストは、同じ高さが無いように、高い順に並べて下さい。また、マイナス値は入力できません。")
                End If
                Return False
            End If
        Next i

        ' Builds the confirmation text with one height per line.
        Line = ""
        For i = 1 To ListNo
            Line = Line & vbCrLf & CutList(i).ToString
        Next i
        If English = True Then
            MsgBox("Cutting Height List " & Line)
        Else
            MsgBox("切削高さリスト " & Line)
        End If
        Return True

    End Function


    ''' <summary>
    ''' Opens the check program with the editor command held in UseEditor. The path is built from
    ''' the current fields without running analysis, and the quotes keep paths with spaces intact.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnEditC.Click

        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", vbOKOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        Else
            FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
            Call Shell(UseEditor & " """ & FilePath3 & """ ", AppWinStyle.NormalFocus)
        End If


    End Sub

    ''' <summary>
    ''' Same as the check editor button, but for the roughing file.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnEditR.Click

        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", vbOKOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        Else
            FilePath = txtDir.Text & "\" & txtFileAra.Text
            Call Shell(UseEditor & " """ & FilePath & """ ", AppWinStyle.NormalFocus)
        End If


    End Sub

    ''' <summary>
    ''' Same as the check editor button, but for the finishing file.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnEditF.Click

        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", vbOKOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        Else
            FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
            Call Shell(UseEditor & " """ & FilePath2 & """ ", AppWinStyle.NormalFocus)
        End If


    End Sub

    ''' <summary>
    ''' Times the roughing program. It stores the rapid height in Pmd(3) before GetNcTime reads the
    ''' file, and a return of 1 means the file could not be processed.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles BtnTimeA.Click
        Dim form2 As New FormNcTime

        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        form2.LblFile.Text = txtFileAra.Text
        Call form2.ShowDialog()
        form2.Dispose()

    End Sub

    ''' <summary>
    ''' Same flow as roughing timing, but for the finishing program.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles BtnTimeS.Click
        Dim form2 As New FormNcTime

        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        form2.LblFile.Text = txtFileSiage.Text
        Call form2.ShowDialog()
        form2.Dispose()

    End Sub

End Class
