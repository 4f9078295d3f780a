' Generates two NC programs for a side cutter from the values on this form, and can display, time
' or edit those programs. The analysis function runs first for every action except editing. It
' validates the text boxes, converts them into shared variables such as ZKirikomi, Fukasa, XValue,
' YValue and the eight SideC enable flags, and builds FilePath and FilePath2. btnExe_Click then
' writes both files: a multi-pass program to FilePath and a single-pass confirmation program to
' FilePath2. Form settings are restored from SideC.ini in the startup folder on load and saved
' back on close, so the field order in those two handlers must match.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.IO

''' <summary>
''' Every handler that reads FilePath, FilePath2 or the converted numeric values calls analysis
''' first, so the paths always match the current text boxes; the two edit handlers rebuild their own
''' path instead.
''' </summary>
Public Class FormSideC

    ''' <summary>
    ''' Path of the multi-pass program; set by analysis and btnEditR_Click, read by the generate,
    ''' display and time handlers.
    ''' </summary>
    Dim FilePath As String
    ''' <summary>
    ''' Path of the single-pass confirmation program; set by analysis and btnEditC_Click.
    ''' </summary>
    Dim FilePath2 As String
    ''' <summary>
    ''' Returns True only when every check passes. It stops at the first failure after showing one
    ''' message, so later shared variables may still hold values from an earlier run. Numeric fields
    ''' are assigned straight from Text, and non-numeric text raises a conversion exception that the
    ''' Catch block turns into a False result.
    ''' </summary>
    Private Function analysis() As Boolean
        Try
        ' These eight fields are required; the coordinate and range boxes further down are
        ' optional and only switch cutting slots on or off.
        If txtZrapid.Text = "" Or txtFukasa.Text = "" Or txtTorisiro.Text = "" Or txtSessaku.Text = "" Or txtDia.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtZKirikomi.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' ZKirikomi is the Z step per pass in btnExe_Click; zero is rejected because the pass loop
        ' would never move upward and end.
        ZKirikomi = txtZKirikomi.Text
        If ZKirikomi <= 0 Then
            If English = True Then
                MsgBox("Z Down is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("０＜Ｚ切り込み　で入力してください。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        CutterD = txtDia.Text
        Feed = txtFeed.Text
        Speed = txtSpeed.Text
        If CutterD <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Cutter diameter or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("工具径、送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' CutR is half the diameter, e.g. 10 gives 5.
        CutR = CutterD / 2
        RapidZ = txtZrapid.Text
        If RapidZ <= 0 Then
            If English = True Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        Fukasa = txtFukasa.Text
        Torisiro = txtTorisiro.Text
        ' Fukasa is written as DEPTH and Torisiro as CUTTING VOLUME in the program header; both
        ' must be positive because the pass loop runs from -Fukasa - Torisiro up to -Fukasa.
        If Fukasa <= 0 Or Torisiro <= 0 Then
            If English = True Then
                MsgBox("Depth or Cutting Volume is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("深さ、または取代に０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' A step equal to Torisiro is allowed and yields exactly one pass per slot; a larger step
        ' is rejected.
        If ZKirikomi > Torisiro Then
            If English = True Then
                MsgBox("Z Down Value is greater than Cutting Volume.", , "Error!")
            Else
                MsgBox("Ｚ切り込み量が取代より大きくなっています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        Sessaku = txtSessaku.Text

        ' Each blank coordinate stores -9999 and clears its slot flag. The mapping is: X1 to slot
        ' 1, X2 to slot 2, Y1 to slot 3, Y2 to slot 4, X3 to slot 5, X4 to slot 6, Y3 to slot 7,
        ' Y4 to slot 8. A filled box only enables a slot provisionally; the range checks below can
        ' still clear it.
        If txtY1.Text = "" Then
            YValue(1) = -9999
            SideC(3) = 0
        Else
            YValue(1) = CDbl(txtY1.Text)
            SideC(3) = 1
        End If

        If txtY2.Text = "" Then
            YValue(2) = -9999
            SideC(4) = 0
        Else
            YValue(2) = CDbl(txtY2.Text)
            SideC(4) = 1
        End If

        If txtY3.Text = "" Then
            YValue(3) = -9999
            SideC(7) = 0
        Else
            YValue(3) = CDbl(txtY3.Text)
            SideC(7) = 1
        End If

        If txtY4.Text = "" Then
            YValue(4) = -9999
            SideC(8) = 0
        Else
            YValue(4) = CDbl(txtY4.Text)
            SideC(8) = 1
        End If

        If txtX1.Text = "" Then
            XValue(1) = -9999
            SideC(1) = 0
        Else
            XValue(1) = CDbl(txtX1.Text)
            SideC(1) = 1
        End If

        If txtX2.Text = "" Then
            XValue(2) = -9999
            SideC(2) = 0
        Else
            XValue(2) = CDbl(txtX2.Text)
            SideC(2) = 1
        End If

        If txtX3.Text = "" Then
            XValue(3) = -9999
            SideC(5) = 0
        Else
            XValue(3) = CDbl(txtX3.Text)
            SideC(5) = 1
        End If

        If txtX4.Text = "" Then
            XValue(4) = -9999
            SideC(6) = 0
        Else
            XValue(4) = CDbl(txtX4.Text)
            SideC(6) = 1
        End If

        ' Slots 7 and 8 cut along X from Rin to Rout, so an incomplete R pair disables both even
        ' if Y3 or Y4 was filled; a complete pair needs Rin < Rout, e.g. 20 and 30.
        If txtRIn.Text = "" Or txtROut.Text = "" Then
            SideC(7) = 0
            SideC(8) = 0
        Else
            Rin = txtRIn.Text
            Rout = txtROut.Text
            If Rin >= Rout Then
                If English = True Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If

                analysis = False

                Exit Function
            End If
        End If
        ' Slots 3 and 4 run from Lin to Lout along X, and the order here is reversed: Lout must be
        ' smaller than Lin, e.g. Lout -30 and Lin -20.
        If txtLIn.Text = "" Or txtLOut.Text = "" Then
            SideC(3) = 0
            SideC(4) = 0
        Else
            Lin = txtLIn.Text
            Lout = txtLOut.Text
            If Lout >= Lin Then
                If English = True Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If

                analysis = False

                Exit Function
            End If
        End If
        ' Slots 5 and 6 run along Y from Uin to Uout, with Uin < Uout.
        If txtUIn.Text = "" Or txtUOut.Text = "" Then
            SideC(5) = 0
            SideC(6) = 0
        Else
            Uin = txtUIn.Text
            Uout = txtUOut.Text
            If Uin >= Uout Then
                If English = True Then
                    MsgBox("Y Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                End If

                analysis = False

                Exit Function
            End If
        End If
        ' Slots 1 and 2 run along Y between LoIn and LoOut, with LoOut < LoIn, the mirror of the U
        ' pair.
        If txtLoIn.Text = "" Or txtLoOut.Text = "" Then
            SideC(1) = 0
            SideC(2) = 0
        Else
            LoIn = txtLoIn.Text
            LoOut = txtLoOut.Text
            If LoOut >= LoIn Then
                If English = True Then
                    MsgBox("Y Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                End If

                analysis = False

                Exit Function
            End If
        End If

        ' G92 = 1 makes both programs begin with a G92 origin set instead of an absolute rapid to
        ' the origin.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' M03 = 1 selects M03 and 0 selects M04 as the spindle command in both programs.
        If rdoBtnM03.Checked = True Then
            M03 = 1
        Else
            M03 = 0
        End If


        ' All three names are required even for the display and time buttons, because they share
        ' this validation.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Then
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            analysis = False
            Exit Function
        End If

        ' The path is joined with a literal backslash, so a folder ending in "\" yields a doubled
        ' separator.
        FilePath = txtDir.Text + "\" + txtFile.Text
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        analysis = True
        Catch ex As Exception
            MsgBox(ex.Message)
            analysis = False
        End Try

    End Function

    ''' <summary>
    ''' Validates, asks before overwriting, then writes both programs. The thread culture is
    ''' switched to invariant for the writing and restored in Finally on every exit path, including
    ''' the early Exit Sub returns.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click

        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            If analysis() = False Then
                Exit Sub
            End If
            ' A single prompt covers both files; confirming it overwrites whichever of them exist.
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Then
                If English Then
                    If MessageBox.Show("NC File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ＮＣファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If

                End If
            End If

            Dim Item As Integer
            Dim I, Z1, X1, Y1, X2, Y2 As Double
            Dim InputFeed As Integer
            ' The return stroke of each pass runs at twice the cutting feed, converted to Integer,
            ' e.g. Feed 150 gives 300.
            InputFeed = Feed * 2

            Dim SW As StreamWriter
            ' Format follows the current culture, so the invariant culture keeps "." as the
            ' decimal separator in the coordinates.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' This StreamWriter constructor replaces any existing content at FilePath.
            SW = New StreamWriter(FilePath)
            SW.WriteLine("%")
            SW.WriteLine("(SIDE CUTTER)")
            SW.WriteLine("(DEPTH " & Format(Fukasa, "0.00") & "  CUTTING VOLUME " & Format(Torisiro, "0.00") & ")")
            SW.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            SW.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE Z " & Format(Sessaku, "0.00") & ")")
            ' With G92, the current position becomes X0 Y0 at Z RapidZ. Without it, the program
            ' first rapids to RapidZ in absolute mode and then to X0 Y0, so Z is cleared before
            ' the XY move.
            If G92 = 1 Then
                SW.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                SW.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                SW.WriteLine("G00X0Y0")
            End If
            SW.WriteLine("S" & Format(Speed, "0"))
            SW.WriteLine("F" & Format(Feed, "0"))
            If M03 = 1 Then
                SW.WriteLine("M03")
            Else
                SW.WriteLine("M04")
            End If

            I = -Fukasa
            ' Each of the eight slots gets a marker comment in the output, even when it is
            ' disabled and emits no moves.
            For Item = 1 To 8
                SW.WriteLine("(----------- NO. " & Format(Item, "0") & " -----------)")
                If SideC(Item) = 1 Then
                    ' Slots 1, 2, 5 and 6 are Y strokes at a fixed X. Slots 3, 4, 7 and 8 are X
                    ' strokes at a fixed Y. X2/Y1 is the start and retreat point, and X1/Y2 is the
                    ' far end of the stroke.
                    If Item = 1 Or Item = 2 Then
                        X2 = XValue(Item)
                        X1 = XValue(Item)
                        Y1 = LoOut
                        Y2 = LoIn
                    ElseIf Item = 3 Or Item = 4 Then
                        X2 = Lout
                        X1 = Lin
                        ' Slots 3 and 4 take YValue(1) and YValue(2); slots 7 and 8 below take
                        ' YValue(3) and YValue(4), hence the offsets 2 and 4.
                        Y1 = YValue(Item - 2)
                        Y2 = YValue(Item - 2)
                    ElseIf Item = 5 Or Item = 6 Then
                        X2 = XValue(Item - 2)
                        X1 = XValue(Item - 2)
                        Y1 = Uout
                        Y2 = Uin
                    Else
                        X2 = Rout
                        X1 = Rin
                        Y1 = YValue(Item - 4)
                        Y2 = YValue(Item - 4)
                    End If

                    ' The tool rapids to the stroke start above the work, then drops to the
                    ' Sessaku height before any feed move.
                    SW.WriteLine("G00X" & Format(X2, "0.000") & "Y" & Format(Y1, "0.000"))
                    SW.WriteLine("G00Z" & Format(Sessaku, "0.00"))

                    ' The first pass is one step above the bottom of the band. For example, Fukasa
                    ' 10, Torisiro 3 and ZKirikomi 1 give I = -10 and Z1 = -12.
                    Z1 = I - Torisiro + ZKirikomi '最初のＺ切込み量

                    ' Each pass feeds down to Z1, cuts to (X1,Y2) at Feed and returns to (X2,Y1)
                    ' at InputFeed. With Fukasa 10, Torisiro 3 and ZKirikomi 1, Z1 runs -12, -11,
                    ' -10 and then -9, which ends the loop. With Torisiro 2.5 the passes are
                    ' -11.5, -10.5 and -10, because the last gap of 0.5 is snapped to I.
                    Do
                        SW.WriteLine("G01Z" & Format(Z1, "0.000"))
                        SW.WriteLine("G01X" & Format(X1, "0.000") & "Y" & Format(Y2, "0.000") & "F" & Format(Feed, "0"))
                        SW.WriteLine("G01X" & Format(X2, "0.000") & "Y" & Format(Y1, "0.000") & "F" & Format(InputFeed, "0"))

                        If I - Z1 > ZKirikomi Then
                            Z1 = Z1 + ZKirikomi
                        Else
                            If Z1 = I Then
                                Z1 = Z1 + ZKirikomi
                            Else
                                Z1 = I
                            End If
                        End If

                    Loop Until Z1 > I
                    ' The tool retracts to RapidZ after each slot, so the next slot's XY rapid
                    ' happens at safe height.
                    SW.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next
            ' The program ends with a return to the origin, M05 and M02, matching the start block.
            SW.WriteLine("G00X0Y0")
            SW.WriteLine("M05")
            SW.WriteLine("M02")
            SW.WriteLine("%")
            SW.Close()

            ' The confirmation program repeats the same header and slot geometry, but cuts only
            ' one pass per slot.
            SW = New StreamWriter(FilePath2)
            SW.WriteLine("%")
            SW.WriteLine("(SIDE CUTTER CONFIRMATION)")
            SW.WriteLine("(DEPTH " & Format(Fukasa, "0.00") & "  CUTTING VOLUME " & Format(Torisiro, "0.00") & ")")
            SW.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            SW.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE Z " & Format(Sessaku, "0.00") & ")")
            If G92 = 1 Then
                SW.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                SW.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                SW.WriteLine("G00X0Y0")
            End If
            SW.WriteLine("S" & Format(Speed, "0"))
            SW.WriteLine("F" & Format(Feed, "0"))
            If M03 = 1 Then
                SW.WriteLine("M03")
            Else
                SW.WriteLine("M04")
            End If
            I = -Fukasa
            ' Z1 is set once, to the bottom of the band, e.g. -13 for Fukasa 10 and Torisiro 3,
            ' and every enabled slot uses that same depth.
            Z1 = I - Torisiro
            For Item = 1 To 8
                SW.WriteLine("(----------- NO. " & Format(Item, "0") & " -----------)")
                If SideC(Item) = 1 Then
                    If Item = 1 Or Item = 2 Then
                        X2 = XValue(Item)
                        X1 = XValue(Item)
                        Y1 = LoOut
                        Y2 = LoIn
                    ElseIf Item = 3 Or Item = 4 Then
                        X2 = Lout
                        X1 = Lin
                        Y1 = YValue(Item - 2)
                        Y2 = YValue(Item - 2)
                    ElseIf Item = 5 Or Item = 6 Then
                        X2 = XValue(Item - 2)
                        X1 = XValue(Item - 2)
                        Y1 = Uout
                        Y2 = Uin
                    Else
                        X2 = Rout
                        X1 = Rin
                        Y1 = YValue(Item - 4)
                        Y2 = YValue(Item - 4)
                    End If
                    SW.WriteLine("G00X" & Format(X2, "0.000") & "Y" & Format(Y1, "0.000"))
                    SW.WriteLine("G00Z" & Format(Sessaku, "0.00"))
                    SW.WriteLine("G01Z" & Format(Z1, "0.000"))
                    SW.WriteLine("G01X" & Format(X1, "0.000") & "Y" & Format(Y2, "0.000") & "F" & Format(Feed, "0"))
                    SW.WriteLine("G01X" & Format(X2, "0.000") & "Y" & Format(Y1, "0.000") & "F" & Format(InputFeed, "0"))
                    ' After each stroke, M01 is written, then the spindle command again, so a run
                    ' that pauses at the optional stop can resume with the same rotation.
                    SW.WriteLine("M01")
                    If M03 = 1 Then
                        SW.WriteLine("M03")
                    Else
                        SW.WriteLine("M04")
                    End If
                    SW.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next
            SW.WriteLine("G00X0Y0")
            SW.WriteLine("M05")
            SW.WriteLine("M02")
            SW.WriteLine("%")
            SW.Close()
            If English = True Then
                System.Windows.Forms.MessageBox.Show("finished!", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        ' The dialog opens at the folder already typed in, and the text box changes only when OK
        ' is chosen.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves 29 lines to SideC.ini in Curdr: 24 text fields, the G92 and rotation choices as "1" or
    ''' "0", then the folder and both file names. FormSlide_Load reads them back in exactly this
    ''' order, so adding or moving a field means changing both handlers together.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            Dim SW As StreamWriter
            ' Curdr is set in FormSlide_Load, so the settings file is written to the folder it was
            ' read from.
            SW = New StreamWriter(Curdr & "\SideC.ini")

            SW.WriteLine(txtZKirikomi.Text)
            SW.WriteLine(txtDia.Text)
            SW.WriteLine(txtFeed.Text)
            SW.WriteLine(txtSpeed.Text)
            SW.WriteLine(txtZrapid.Text)
            SW.WriteLine(txtFukasa.Text)
            SW.WriteLine(txtTorisiro.Text)
            SW.WriteLine(txtSessaku.Text)
            SW.WriteLine(txtLOut.Text)
            SW.WriteLine(txtLIn.Text)
            SW.WriteLine(txtRIn.Text)
            SW.WriteLine(txtROut.Text)
            SW.WriteLine(txtUOut.Text)
            SW.WriteLine(txtUIn.Text)
            SW.WriteLine(txtLoIn.Text)
            SW.WriteLine(txtLoOut.Text)
            SW.WriteLine(txtY1.Text)
            SW.WriteLine(txtY2.Text)
            SW.WriteLine(txtY3.Text)
            SW.WriteLine(txtY4.Text)
            SW.WriteLine(txtX1.Text)
            SW.WriteLine(txtX2.Text)
            SW.WriteLine(txtX3.Text)
            SW.WriteLine(txtX4.Text)
            If RdoBtnYes.Checked = True Then
                SW.WriteLine("1")
            Else
                SW.WriteLine("0")
            End If
            If rdoBtnM03.Checked = True Then
                SW.WriteLine("1")
            Else
                SW.WriteLine("0")
            End If
            SW.WriteLine(txtDir.Text)
            SW.WriteLine(txtFile.Text)
            SW.WriteLine(txtFile2.Text)
            SW.Close()

        Catch ex As Exception
            ' A write failure is only reported, and the form still closes.
            If English = True Then
                MsgBox(Curdr & "\SideC.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\SideC.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Restores the fields from SideC.ini when it exists, then relabels the controls in English
    ''' when English is True; otherwise the designer captions stay.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Curdr must be set before the file checks here and before the write in
        ' FormSlide_FormClosing.
        Curdr = Application.StartupPath
        Try
            If System.IO.File.Exists(Curdr & "\SideC.ini") Then
                Using SR As StreamReader = New StreamReader(Curdr & "\SideC.ini")
                txtZKirikomi.Text = SR.ReadLine
                txtDia.Text = SR.ReadLine
                txtFeed.Text = SR.ReadLine
                txtSpeed.Text = SR.ReadLine
                txtZrapid.Text = SR.ReadLine
                txtFukasa.Text = SR.ReadLine
                txtTorisiro.Text = SR.ReadLine
                txtSessaku.Text = SR.ReadLine
                txtLOut.Text = SR.ReadLine
                txtLIn.Text = SR.ReadLine
                txtRIn.Text = SR.ReadLine
                txtROut.Text = SR.ReadLine
                txtUOut.Text = SR.ReadLine
                txtUIn.Text = SR.ReadLine
                txtLoIn.Text = SR.ReadLine
                txtLoOut.Text = SR.ReadLine
                txtY1.Text = SR.ReadLine
                txtY2.Text = SR.ReadLine
                txtY3.Text = SR.ReadLine
                txtY4.Text = SR.ReadLine
                txtX1.Text = SR.ReadLine
                txtX2.Text = SR.ReadLine
                txtX3.Text = SR.ReadLine
                txtX4.Text = SR.ReadLine
                ' These two lines are converted into the shared G92 and M03 variables, and also
                ' select the matching radio buttons; any value other than 1 picks the No and M04
                ' buttons.
                G92 = SR.ReadLine
                M03 = SR.ReadLine
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                If M03 = 1 Then
                    rdoBtnM03.Checked = True
                Else
                    rdoBtnM04.Checked = True
                End If
                txtDir.Text = SR.ReadLine
                txtFile.Text = SR.ReadLine
                txtFile2.Text = SR.ReadLine
                SR.Close()
                End Using
            End If
            If English = True Then
                Me.Text = "SIDE CUTTER CUTTING"
                Label1.Text = "SIDE CUTTER"
                Label20.Text = "TOOL"
                Label26.Text = "DIAMETER:"
                Label22.Text = "Z Down:"
                Label7.Text = "Feed Rate:"
                Label14.Text = "Spindle Speed:"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label30.Text = "ROTATION"
                rdoBtnM03.Text = "CW (M03)"
                rdoBtnM04.Text = "CCW (M04)"
                Label4.Text = "Depth(+)"
                Label38.Text = "Cutting Volume(+)"
                Label19.Text = "Rapid Move Height"
                Label28.Text = "G01 mode Height"
                Label31.Text = "(Z Coordinates)"
                Label6.Text = "if Data in light blue Area is blank,it's Skipped."

                Label29.Text = "Confirmation File:"
                Label16.Text = "NC File Name:"
                Label17.Text = "Write Folder:"

                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                btnDelXY.Text = "CLEAR COORDINATE"
                btnSelect.Text = "SELECT"
                BtnDisp.Text = "DISPLAY"
                BtnDisp2.Text = "CONFIRM"
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
            End If
        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "\SideC.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\SideC.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs analysis only to refresh FilePath; the program must already exist on disk. A result of
    ''' 1 from ncplot1 is treated as failure, and the graph form is not shown.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click

        Dim frm As New FormGraphKeyMizo

        If analysis() = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no NC file.", "Confirmation")
            Else
                MessageBox.Show("ＮＣファイル名が存在しません。", "確認")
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

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as BtnDisp_Click, but applied to the confirmation program at FilePath2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click

        Dim frm As New FormGraphKeyMizo

        If analysis() = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Confirmation file.", "Confirmation")
            Else
                MessageBox.Show("確認用ファイル名が存在しません。", "確認")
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

        frm.ShowDialog()
        frm.Dispose()
    End Sub


    ''' <summary>
    ''' Clears the sixteen coordinate and range boxes, so the next analysis disables all eight slots
    ''' and the programs contain only the start and end blocks.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelXY.Click

        txtLOut.Text = ""
        txtLIn.Text = ""
        txtRIn.Text = ""
        txtROut.Text = ""
        txtUOut.Text = ""
        txtUIn.Text = ""
        txtLoIn.Text = ""
        txtLoOut.Text = ""
        txtX1.Text = ""
        txtX2.Text = ""
        txtX3.Text = ""
        txtX4.Text = ""
        txtY1.Text = ""
        txtY2.Text = ""
        txtY3.Text = ""
        txtY4.Text = ""
    End Sub

    ''' <summary>
    ''' Unlike the other actions, this skips analysis and needs only the folder and the confirmation
    ''' file name. It rebuilds FilePath2 itself and starts UseEditor through Shell with the path in
    ''' quotes, so paths containing spaces arrive as one argument.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click

        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        ' Shell returns once the editor process starts, without waiting for it to close.
        Shell(UseEditor + " """ + FilePath2 + """ ", 1)

    End Sub

    ''' <summary>
    ''' Same as btnEditC_Click, but it opens the program at FilePath, which needs only the folder
    ''' and the first file name.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text + "\" + txtFile.Text
        Shell(UseEditor + " """ + FilePath + """ ", 1)
    End Sub

    ''' <summary>
    ''' Times the multi-pass program at FilePath; a result of 1 from GetNcTime is treated as
    ''' failure, and the result form is not shown.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim frm As New FormNcTime
        If analysis() = False Then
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
        ' RapidZ is stored in Pmd(3) before GetNcTime is called, so analysis must have run first
        ' to refresh RapidZ.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        frm.LblFile.Text = txtFile.Text
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as BtnTimeA_Click, applied to the confirmation program at FilePath2, whose name is
    ''' shown on the result form.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim frm As New FormNcTime
        If analysis() = False Then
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
        frm.LblFile.Text = txtFile2.Text
        frm.ShowDialog()
        frm.Dispose()
    End Sub


End Class
