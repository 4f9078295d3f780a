''' <summary>
''' 底面加工の９フォームと FormMenu1：実行で書くプログラム、記憶（.ini）、描画、時間、メニューの表示
''' </summary>
Public Class BasePlaneFormTests
    ' 製品基準（KijunMen, 2, V, V2）と工具基準（K, K2, VK, VK2）の入力（jobs.md のとおり）
    Private Const P As String = "txtDia=20;txtPich=30;txtMaxPich=32;txtFeed=300;txtSpeed=1000;txtFeedS=200;txtSpeedS=1200;txtZrapid=50;txtXplus=5;txtTorisiro=5;txtXmin=0;txtYmin=0;txtXmax=100;txtYmax=100;txtList=8|6|4|2;RdoBtnYes=1;txtFileAra=ara.nc;txtFileSiage=siage.nc;txtFileCheck=check.nc"
    ''' <summary>
    ''' These are the tool-basis inputs: a 100 × 50 part with allowance 3, so of heights 5, 2.5, 1
    ''' and 0.5, only 2.5, 1 and 0.5 are roughed, as ToolFiles checks.
    ''' </summary>
    Private Const K As String = "txtDia=10;txtPich=6;txtMaxPich=8;txtFeed=300;txtSpeed=2000;txtFeedS=200;txtSpeedS=2500;txtZrapid=5;txtTorisiro=3;txtXmin=0;txtYmin=0;txtXmax=100;txtYmax=50;txtList=5|2.5|1|0.5;RdoBtnYes=1;txtFileAra=ara.nc;txtFileSiage=siage.nc;txtFileCheck=check.nc"
    ''' <summary>
    ''' These are the side-cutter inputs for FormSideC; the same string drives both its run test and
    ''' its preview test.
    ''' </summary>
    Private Const SC As String = "txtZKirikomi=1;txtDia=50;txtFeed=100;txtSpeed=300;txtZrapid=10;txtFukasa=10;txtTorisiro=3;txtSessaku=2;txtLOut=-80;txtLIn=-50;txtRIn=50;txtROut=80;txtUIn=50;txtUOut=80;txtLoOut=-80;txtLoIn=-50;txtY1=-20;txtY2=20;txtY3=21;txtY4=-21;txtX1=20;txtX2=-20;txtX3=-21;txtX4=21;RdoBtnYes=1;rdoBtnM03=1;txtFile=side.nc;txtFile2=sidechk.nc"

    Private Shared Function Ctl(f As Form, name As String) As Control
        ' Find searches nested containers, and the first match is taken; an unknown name throws
        ' when the empty result is indexed.
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Press(f As Form, name As String)
        CType(Ctl(f, name), Button).PerformClick()
    End Sub

    ' "名前=値;…" を入れる。| は改行、ラジオボタンは 1 で選ぶ
    Private Shared Sub Fill(f As Form, spec As String)
        ' Pairs are split on ';' and '=', so no value may contain either. A radio button is
        ' checked only for "1".
        For Each kv As String In spec.Split(";"c)
            Dim a() As String = kv.Split("="c)
            Dim c As Control = Ctl(f, a(0))
            If TypeOf c Is RadioButton Then
                CType(c, RadioButton).Checked = (a(1) = "1")
            Else
                c.Text = a(1).Replace("|", vbCrLf)
            End If
        Next
    End Sub

    ' フォームを開いて入力し、実行を押す。書き込みフォルダーを返す
    Private Shared Function Start(f As Form, spec As String) As String
        Dim d As String = NewDir()
        f.Show()
        ' txtDir goes last, so each run writes into its own new folder.
        Fill(f, spec & ";txtDir=" & d)
        Press(f, "btnExe")
        Return d
    End Function

    ' 開いているフォームを閉じ、exe の横に書かれた .ini と File10 を消す
    Private Shared Sub Done(tm As Timer, ini As String)
        tm.Stop()
        ' The list is copied first because closing forms changes OpenForms during the loop. Forms
        ' opened by buttons are closed too.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        ' File.Delete does nothing when the file is absent, so cleanup still works after a run
        ' that failed early.
        File.Delete(Path.Combine(Application.StartupPath, ini))
        File.Delete(Path.Combine(Application.StartupPath, "File10"))
    End Sub

    ' 実行 → 書いたファイルを確かめる → 閉じる（.ini）→ 開き直して入力が戻るか → 座標値クリアー
    Private Shared Sub RunForm(Of T As {Form, New})(spec As String, ini As String, cleared As String, check As Action(Of String))
        Dim tm As Timer = CloseMessages()
        Try
            Dim f As New T
            Dim d As String = Start(f, spec)
            check(d)
            ' Closing saves the .ini beside the exe, and a new form of the same type must then
            ' load every input back.
            f.Close()
            Assert.True(File.Exists(Path.Combine(Application.StartupPath, ini)))
            Dim g As New T
            g.Show()
            ' Keys starting with lower-case "rdb" are left out of the reload check, while
            ' RdoBtnYes is still compared; radio buttons compare as "1" or "0".
            For Each kv As String In (spec & ";txtDir=" & d).Split(";"c).Where(Function(s) Not s.StartsWith("rdb"))
                Dim a() As String = kv.Split("="c)
                Dim c As Control = Ctl(g, a(0))
                Assert.Equal(a(1).Replace("|", vbCrLf), If(TypeOf c Is RadioButton, If(CType(c, RadioButton).Checked, "1", "0"), c.Text))
            Next
            ' The clear button must empty the named coordinate field but leave the tool diameter.
            Press(g, "btnDelXY")
            Assert.Equal("", Ctl(g, cleared).Text)
            Assert.NotEqual("", Ctl(g, "txtDia").Text)
        Finally
            Done(tm, ini)
        End Try
    End Sub

    Private Shared Function Lines(d As String, name As String) As String()
        Return File.ReadAllLines(Path.Combine(d, name))
    End Function

    ' 荒取りの最初の高さで、パスを並べる軸（axis）の位置を順に
    Private Shared Function Passes(d As String, axis As String) As String
        ' This reads ara.nc from just after the first "( --- Z" header up to the next header or
        ' "G00X0Y0", which covers the first roughing level only.
        Dim blk = Lines(d, "ara.nc").SkipWhile(Function(l) Not l.StartsWith("( --- Z")).Skip(1).TakeWhile(Function(l) Not l.StartsWith("( --- Z") AndAlso l <> "G00X0Y0")
        ' From each rapid line naming the axis, the number after it is taken: "G00X115.000Y15.000"
        ' with axis Y gives "15.000".
        Return String.Join(" ", blk.Where(Function(l) l.StartsWith("G00") AndAlso l.Contains(axis)).Select(Function(l) Text.RegularExpressions.Regex.Match(l, axis & "(-?[0-9.]+)").Groups(1).Value))
    End Function

    ' 製品基準の共通：Z4 と Z2 を荒取り、Z0 を仕上げの回転・送りで
    Private Shared Sub ProductFiles(d As String, interval As String)
        ' interval is the comment prefix, "(Y INTERVAL" or "(X INTERVAL", so the pass spacing must
        ' be printed as 25.000.
        Assert.Contains(interval & " 25.000)", Lines(d, "ara.nc"))
        Assert.Contains("( Z4.0 Z2.0 )", Lines(d, "ara.nc"))
        Assert.Contains("( --- Z 2.000 --- )", Lines(d, "ara.nc"))
        ' check.nc must rapid to Z4, stop with M01, restart the spindle and then feed to Z2.
        Assert.Equal({"G00Z4.000", "M01", "M03", "G01Z2.000"}, Lines(d, "check.nc").SkipWhile(Function(l) l <> "G00Z4.000").Take(4))
        Assert.Equal({"S1200", "F200", "M03"}, Lines(d, "siage.nc").SkipWhile(Function(l) Not l.StartsWith("S")).Take(3))
        Assert.Contains("G00Z0.000", Lines(d, "siage.nc"))
    End Sub

    ' 工具基準の共通：取代 3 より下の 2.5, 1, 0.5 を荒取り
    Private Shared Sub ToolFiles(d As String)
        Assert.Contains("( Z2.5 Z1.0 Z0.5 )", Lines(d, "ara.nc"))
        Assert.Contains("( --- Z 0.500 --- )", Lines(d, "ara.nc"))
        Assert.Equal({"S2500", "F200", "M03"}, Lines(d, "siage.nc").SkipWhile(Function(l) Not l.StartsWith("S")).Take(3))
    End Sub

    <Fact>
    Public Sub KijunMenCutsFourPassesAt25()
        RunForm(Of FormKijunMen)(P, "KijunMen.ini", "txtXmin",
            Sub(d)
                ProductFiles(d, "(Y INTERVAL")
                ' There are four passes 25 apart, except that the last step is shortened to reach
                ' 87.5.
                Assert.Equal("15.000 40.000 65.000 87.500", Passes(d, "Y"))
                Assert.Equal({"G00X115.000Y15.000", "G00Z4.000", "G01X-15.000"}, Lines(d, "ara.nc").SkipWhile(Function(l) Not l.StartsWith("G00X115")).Take(3))
                Assert.Contains("G00X-15.000Y87.500", Lines(d, "check.nc"))
            End Sub)
    End Sub

    <Fact>
    Public Sub KijunMen2SpiralsInwardAndRecuts()
        RunForm(Of FormKijunMen2)(P & ";rdbHoseiAri=1", "KijunMen2.ini", "txtYmax",
            Sub(d)
                ProductFiles(d, "(Y INTERVAL")
                ' The spiral order alternates edges, 15 and 85, then works inward to 40 and 62.5.
                Assert.Equal("15.000 85.000 40.000 62.500", Passes(d, "Y"))
                ' With rdbHoseiAri set, siage.nc gets an extra recut block after the HOSEI marker.
                Assert.Equal({"(--- HOSEI ---)", "G01X-15.000", "G00Y37.500", "G01X115.000", "G00Y87.500"}, Lines(d, "siage.nc").SkipWhile(Function(l) l <> "(--- HOSEI ---)").Take(5))
            End Sub)
    End Sub

    <Fact>
    Public Sub KijunMenVCutsFourColumnsAt25()
        RunForm(Of FormKijunMenV)(P, "KijunMenV.ini", "txtXmax",
            Sub(d)
                ProductFiles(d, "(X INTERVAL")
                Assert.Equal("15.000 40.000 65.000 87.500", Passes(d, "X"))
                Assert.Equal({"G00X15.000Y-15.000", "G00Z4.000", "G01Y115.000"}, Lines(d, "ara.nc").SkipWhile(Function(l) Not l.StartsWith("G00X15.000Y")).Take(3))
            End Sub)
    End Sub

    <Fact>
    Public Sub KijunMenV2SpiralsColumnsInward()
        RunForm(Of FormKijunMenV2)(P, "KijunMenV2.ini", "txtYmin",
            Sub(d)
                ProductFiles(d, "(X INTERVAL")
                Assert.Equal("15.000 85.000 40.000 62.500", Passes(d, "X"))
                Assert.Contains("G00X85.000Y115.000", Lines(d, "check.nc"))
            End Sub)
    End Sub

    <Fact>
    Public Sub KijunMenKRunsEdgeToEdge()
        RunForm(Of FormKijunMenK)(K, "KijunMenK.ini", "txtXmin",
            Sub(d)
                ToolFiles(d)
                ' Tool basis runs edge to edge: 0 to 50 in eight equal steps of 6.25.
                Assert.Equal("0.000 6.250 12.500 18.750 25.000 31.250 37.500 43.750 50.000", Passes(d, "Y"))
                Assert.Equal({"G00X100.000Y0.000", "G00Z2.500", "G01X0.000"}, Lines(d, "ara.nc").SkipWhile(Function(l) Not l.StartsWith("G00X100")).Take(3))
            End Sub)
    End Sub

    <Fact>
    Public Sub KijunMenK2SpiralsFromBothEdges()
        RunForm(Of FormKijunMenK2)(K, "KijunMenK2.ini", "txtYmax",
            Sub(d)
                ToolFiles(d)
                ' These are the same nine positions, taken alternately from the two edges toward
                ' 25.
                Assert.Equal("0.000 50.000 6.250 43.750 12.500 37.500 18.750 31.250 25.000", Passes(d, "Y"))
            End Sub)
    End Sub

    <Fact>
    Public Sub KijunMenVKRunsSeventeenColumns()
        Dim want As String = String.Join(" ", Enumerable.Range(0, 17).Select(Function(i) Format(i * 6.25, "0.000")))
        RunForm(Of FormKijunMenVK)(K, "KijunMenVK.ini", "txtXmax",
            Sub(d)
                ToolFiles(d)
                Assert.Equal(want, Passes(d, "X"))
                Assert.Equal({"G00X0.000Y0.000", "G00Z2.500", "G01Y50.000"}, Lines(d, "ara.nc").SkipWhile(Function(l) Not l.StartsWith("G00X0.000Y")).Take(3))
            End Sub)
    End Sub

    <Fact>
    Public Sub KijunMenVK2SpiralsColumnsFromBothEdges()
        ' Pairs come from both edges, i × 6.25 and 100 − i × 6.25 for i = 0..7, then the middle
        ' column: "0.000 100.000 6.250 93.750 … 43.750 56.250 50.000".
        Dim want As String = String.Join(" ", Enumerable.Range(0, 8).SelectMany(Function(i) {Format(i * 6.25, "0.000"), Format(100 - i * 6.25, "0.000")})) & " 50.000"
        RunForm(Of FormKijunMenVK2)(K, "KijunMenVK2.ini", "txtYmin",
            Sub(d)
                ToolFiles(d)
                Assert.Equal(want, Passes(d, "X"))
                Assert.Contains("G00X100.000Y50.000", Lines(d, "check.nc"))
            End Sub)
    End Sub

    <Fact>
    Public Sub KijunMenVK2OneColumnIntervalAndNoLevelBelowAllowance()
        Dim tm As Timer = CloseMessages()
        Try
            ' Ｘ幅が平面ピッチの１倍と２倍の間：間隔はＸ幅
            Dim d As String = Start(New FormKijunMenVK2, K.Replace("txtXmax=100", "txtXmax=7"))
            Assert.Contains("(X INTERVAL 7.000)", Lines(d, "ara.nc"))
            ' 取り代 0 より下の高さがない → プログラムを書かない
            Messages.Clear()
            d = Start(New FormKijunMenVK2, K.Replace("txtTorisiro=3", "txtTorisiro=0"))
            Assert.Equal("取り代より低い切削高さがありません。", Messages.Last())
            Assert.Empty(Directory.GetFiles(d))
        Finally
            Done(tm, "KijunMenVK2.ini")
        End Try
    End Sub

    <Fact>
    Public Sub SideCCutsEightSidesAtThreeLevels()
        RunForm(Of FormSideC)(SC, "SideC.ini", "txtX1",
            Sub(d)
                Dim side As String() = Lines(d, "side.nc")
                ' There are eight sides, each cut at Z -12, -11 and -10 in that order; the check
                ' file goes one step deeper, to -13.
                Assert.Equal(8, side.Count(Function(l) l.StartsWith("(----------- NO.")))
                Assert.Equal(Enumerable.Repeat({"G01Z-12.000", "G01Z-11.000", "G01Z-10.000"}, 8).SelectMany(Function(z) z), side.Where(Function(l) l.StartsWith("G01Z")))
                Assert.Equal({"G00X20.000Y-80.000", "G00Z2.00", "G01Z-12.000", "G01X20.000Y-50.000F100", "G01X20.000Y-80.000F200"}, side.SkipWhile(Function(l) Not l.StartsWith("G00X20")).Take(5))
                Assert.Contains("G00X80.000Y-21.000", side)
                Assert.Equal(8, Lines(d, "sidechk.nc").Count(Function(l) l = "G01Z-13.000"))
            End Sub)
    End Sub

    <Fact>
    Public Sub BlankFieldGivesMessageAndWritesNothing()
        Dim tm As Timer = CloseMessages()
        Try
            Dim d As String = Start(New FormKijunMenVK, K.Replace("txtFeed=300", "txtFeed="))
            Assert.Equal({"空白の項目があります。空白を埋めてください。"}, Messages)
            Assert.Empty(Directory.GetFiles(d))
        Finally
            Done(tm, "KijunMenVK.ini")
        End Try
    End Sub

    <Fact>
    Public Sub HeightListFaultsStopBeforeAnyFileIsWritten()
        Dim tm As Timer = CloseMessages()
        Dim ini As String = Path.Combine(Application.StartupPath, "KijunMenK2.ini")
        Try
            ' どの高さも取り代より下にない → プログラムを書かない
            Dim d As String = Start(New FormKijunMenK2, K.Replace("txtTorisiro=3", "txtTorisiro=0.5"))
            Assert.Equal("取り代より低い切削高さがありません。", Messages.Last())
            Assert.Empty(Directory.GetFiles(d))
            ' マイナスの高さが1行だけ
            Messages.Clear()
            Dim f As New FormKijunMenK2
            d = Start(f, K.Replace("txtList=5|2.5|1|0.5", "txtList=-1"))
            Assert.Equal({"切削高さリストは、同じ高さが無いように、高い順に並べて下さい。また、マイナス値は入力できません。"}, Messages)
            Assert.Empty(Directory.GetFiles(d))
            ' 数でない行のまま閉じても、前の .ini は残る
            f.Close()
            ' The .ini is read after the valid form has closed, so the comparison shows that
            ' closing with "abc" did not rewrite it.
            Dim before As String() = File.ReadAllLines(ini)
            f = New FormKijunMenK2
            f.Show()
            Fill(f, "txtList=5|abc")
            f.Close()
            Assert.Equal(before, File.ReadAllLines(ini))
        Finally
            Done(tm, "KijunMenK2.ini")
        End Try
    End Sub

    <Fact>
    Public Sub NonNumericFieldGivesMessageOnPreviewAndTime()
        Dim tm As Timer = CloseMessages()
        Try
            Dim f As New FormKijunMenVK2
            f.Show()
            Fill(f, K.Replace("txtFeed=300", "txtFeed=abc") & ";txtDir=" & NewDir())
            Press(f, "BtnDispA")
            Press(f, "BtnTimeS")
            ' The preview button and the time button must each report the bad feed once.
            Assert.Equal(2, Messages.Count)
        Finally
            Done(tm, "KijunMenVK2.ini")
        End Try
    End Sub

    <Fact>
    Public Sub CommaCultureStillWritesPeriodsThatThePreviewReads()
        Dim old As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' This puts a comma-decimal culture on the test thread; Finally restores the old one so
        ' later tests are unaffected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim tm As Timer = CloseMessages()
        Try
            Dim f As New FormKijunMen
            Dim d As String = Start(f, P)
            ProductFiles(d, "(Y INTERVAL")
            Messages.Clear()
            Assert.NotNull(Shown("FormGraphKijunMen", f, "BtnDispA"))
            Assert.Empty(Messages)
            ' After two leading lines come the first records: rapid 1012 from Z50 down to Z4, then
            ' cut 1011 along X at Y15.
            Assert.Equal({"1012", "115 15 50 115 15 4", "1011", "115 15 4 -15 15 4"}, File.ReadAllLines(Path.Combine(Curdr, "File10")).Skip(2).Take(4))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = old
            Done(tm, "KijunMen.ini")
        End Try
    End Sub

    ' ボタンを押し、開いた typeName のフォームを閉じて返す（開かなければ Nothing）
    Private Shared Function Shown(typeName As String, f As Form, button As String) As Form
        Dim seen As Form = Nothing
        ' A Windows Forms timer ticks only while messages are pumped. The form is therefore caught
        ' only if the button's handler runs a message loop, as a modal dialog does; otherwise
        ' Nothing is returned.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each g As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If g.GetType().Name = typeName Then
                                       seen = g
                                       g.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Press(f, button)
        t.Stop()
        Return seen
    End Function

    <Fact>
    Public Sub RoughingPreviewGoesToFormGraphKijunMen()
        Dim tm As Timer = CloseMessages()
        Try
            Dim f As New FormKijunMenV2
            Start(f, P)
            Messages.Clear()
            Assert.NotNull(Shown("FormGraphKijunMen", f, "BtnDispA"))
            Assert.Empty(Messages)
            Dim rec As String() = File.ReadAllLines(Path.Combine(Curdr, "File10"))
            ' V2 works in columns, so the first cut runs along Y at X15, from -15 to 115.
            Assert.Equal({"1012", "15 -15 50 15 -15 4", "1011", "15 -15 4 15 115 4"}, rec.Skip(2).Take(4))
            Assert.Contains("1013", rec)
            Assert.Equal("-9999", rec.Last())
        Finally
            Done(tm, "KijunMenV2.ini")
        End Try
    End Sub

    <Fact>
    Public Sub ConfirmationPreviewGoesToFormGraphKeyMizo()
        Dim tm As Timer = CloseMessages()
        Try
            Dim f As New FormSideC
            Start(f, SC)
            Messages.Clear()
            Assert.NotNull(Shown("FormGraphKeyMizo", f, "BtnDisp2"))
            Assert.Empty(Messages)
            Dim rec As String() = File.ReadAllLines(Path.Combine(Curdr, "File10"))
            ' This checks the records after the 1014 at (20, -80, -13) with radius 25: a cut to
            ' (20, -50, -13) written as 1011 and 1013, then its own 1014.
            Assert.Equal({"1011", "20 -80 -13 20 -50 -13", "1013", "20 -80 -13 20 -50 -13", "1014", "20 -50 -13 25"}, rec.SkipWhile(Function(l) l <> "20 -80 -13 25").Skip(1).Take(6))
        Finally
            Done(tm, "SideC.ini")
        End Try
    End Sub

    <Fact>
    Public Sub RoughingTimeShowsFormNcTime()
        ' Rates and factors are set here so the time totals do not depend on saved settings.
        FastX = 10000 : FastY = 10000 : FastZ = 5000 : G00Hosei = 1 : G01Hosei = 1
        Dim tm As Timer = CloseMessages()
        Try
            Dim f As New FormKijunMenK
            Start(f, K)
            Messages.Clear()
            Dim nt As FormNcTime = Shown("FormNcTime", f, "BtnTimeA")
            Assert.Empty(Messages)
            ' 9 パス × 100 mm × 3 高さ = 2700 mm を F300 で 9 分
            Assert.Equal(2700, G01Len, 6)
            Assert.Equal(9, G01Time, 6)
            Assert.InRange(G00Len, 500, 600)
            Assert.InRange(G00Time, 0.04, 0.07)
            Assert.Equal("ara.nc", nt.LblFile.Text)
            ' Hms shows 9 minutes as "0:09:00".
            Assert.Equal("0:09:00", nt.LblCutTime.Text)
        Finally
            Done(tm, "KijunMenK.ini")
        End Try
    End Sub

    <Fact>
    Public Sub Menu1CaptionsFollowEnglish()
        Try
            Dim m As New FormMenu1
            m.Show()
            Assert.Equal({"底面加工　サイドカッター", "往復", "渦巻き", "　サイド　カッター", "終了"}, {m.Text, m.btnExeK.Text, m.btnExeKV2.Text, m.btnExe5.Text, m.btnEnd.Text})
            m.Close()
            ' English is a shared flag read at load, so a new menu is needed to see the English
            ' captions; Finally resets the flag for other tests.
            English = True
            m = New FormMenu1
            m.Show()
            Assert.Equal({"Base Plane   Side Cutter", "2 Way", "Spiral", "  Side Cutter  ", "END"}, {m.Text, m.btnExeK.Text, m.btnExeKV2.Text, m.btnExe5.Text, m.btnEnd.Text})
            Assert.Equal("------------ Tool basis ---------------", m.Label5.Text)
            m.btnEnd.PerformClick()
            ' The end button closes the menu, and closing a form opened with Show disposes it.
            Assert.True(m.IsDisposed)
        Finally
            English = False
        End Try
    End Sub
End Class
