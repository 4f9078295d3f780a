''' <summary>
''' キー溝・Ｕ溝の10画面と FormMenu2：実行で書く3本のプログラム、.ini の記憶、座標クリアー、
''' 空白のメッセージ、図形表示の File10、メニューの表示
''' </summary>
Public Class SlotFormTests
    ' jobs.md の入力
    Const K = "txtADia=8;txtAD=1;txtZKirikomi=2;txtAFeed=100;txtASpeed=3000;txtSDia=8;txtSD=2;txtSKaisu=2;txtSFeed=80;txtSSpeed=3500;txtZrapid=10;txtHaba=10;txtFukasaA=5;txtFukasaS=5;txtG01Mode=2;txtXjiku=0;txtYjiku=0;txtX1=-60;txtX2=-20;txtX3=20;txtX4=60;txtY1=-60;txtY2=-20;txtY3=20;txtY4=60"
    Const U = "txtADia=10;txtSDia=10;txtAD=1;txtSD=2;txtZKirikomi=2;txtAFeed=150;txtSFeed=100;txtASpeed=1500;txtSSpeed=2000;txtSKaisu=2;txtZrapid=5;txtG01Mode=1;txtFukasaA=5;txtFukasaS=5.5;txtHaba=12;txtY1=45;txtY2=15;txtY3=-15;txtY4=-45"
    Const UH = ";txtLOut=-60;txtLIn=-20;txtRIn=20;txtROut=60"
    Const UV = ";txtROut=-60;txtRIn=-20;txtLIn=20;txtLOut=60"
    Const C = "txtADia=10;txtSDia=10;txtAD=11;txtSD=12;txtZKirikomi=2;txtAFeed=300;txtSFeed=300;txtASpeed=1000;txtSSpeed=1000;txtSKaisu=2;txtZrapid=50;txtG01Mode=1;txtCmen=2;txtFukasaA=5;txtFukasaS=5;txtHaba=12;txtY1=60;txtY2=20;txtY3=-20;txtY4=-60"
    Const CH = ";txtLOut=-50;txtLIn=-20;txtRIn=20;txtROut=50"
    Const CV = ";txtROut=0;txtRIn=30;txtLIn=70;txtLOut=100"

    <Fact>
    Public Sub KeyMizoWritesG41SlotsAndRemembers()
        Slot(Function() New FormKeyMizo, "KeyMizo.ini", K,
             "G90G92X0Y0Z10.000|G00X-60.000Y0.000|G01Z-5.000|M01|G01Z10.000|G41G01Y-5.000D1|G01X-20.000|G40G01Y0.000|G00X60.000Y0.000|G41G01Y5.000D1|G00X0.000Y-60.000|G41G01X5.000D1|G00X0.000Y60.000|G41G01X-5.000D1",
             "G00X-60.000Y0.000|G00Z0.000|G01Z-2.000|G41G01Y-5.000D1|G01X-20.000|G01Y5.000|G01X-60.000|G40G01Y0.000|G01Z-4.000|G01Z-5.000|G00Z10.000|G00X60.000Y0.000|G00X0.000Y-60.000|G00X0.000Y60.000|G01Z-5.000|M02",
             "S3500|F80|G00Z-3.000|G01Z-5.000|G41G01Y-5.000D2|G40G01Y0.000|G41G01Y-5.000D2|G40G01Y0.000|G00Z10.000")
    End Sub

    <Fact>
    Public Sub KeyMizoCWritesToolCentreSlotsAndRemembers()
        Slot(Function() New FormKeyMizoC, "KeyMizoC.ini", K & ";txtAD=0.3;txtSD=0.1;txtHaba=12",
             "G00X-60.000Y0.000|G01Z-5.000|M01|G01Z10.000|G01Y-1.700|G01X-24.300|G01Y1.700|G01X-60.000|G01Y0.000|G00X60.000Y0.000|G01X24.300|G00X0.000Y-60.000|G01X1.700|G01Y-24.300|G00X0.000Y60.000|G01X-1.700|G01Y24.300|!G41",
             "G01Z-2.000|G01Y-1.700Z-2.000|G01X-24.300|G01Y-1.700Z-4.000|G01Y-1.700Z-5.000|G01Y0.000|G00Z10.000",
             "G00Z-3.000|G01Z-5.000|G01Y-1.900|G01X-24.100|G01Y1.900|G01X-60.000|G01Y-1.900|G01Y0.000")
    End Sub

    <Fact>
    Public Sub UMizoWritesG41SlotsAndRemembers()
        Slot(Function() New FormUMizo, "UMizo.ini", U & UH,
             "G00X60.000Y45.000|G00Z-1.000|G01Z-5.000|M01|G01Z10.000|G41G01Y51.000D1|G01X26.000|G03Y39.000J-6.000|G01X60.000|G40G01Y45.000|G00X60.000Y-45.000|G00X-60.000Y-45.000|G41G01Y-51.000D1|G01X-26.000|G03Y-39.000J6.000|G00X-60.000Y45.000",
             "G00X60.000Y45.000|G01Z-2.000|G41G01Y51.000D1|G03Y39.000J-6.000|G40G01Y45.000|G01Z-4.000|G01Z-5.000|G00Z5.000|G00X-60.000Y45.000|G01Z-5.000",
             "S2000|G00Z-4.500|G01Z-5.500|G41G01Y51.000D2|G03Y39.000J-6.000|G40G01Y45.000|G41G01Y51.000D2")
    End Sub

    <Fact>
    Public Sub UMizoVWritesG41SlotsAndRemembers()
        Slot(Function() New FormUMizoV, "UMizoV.ini", U & UV,
             "G00X45.000Y-60.000|G01Z-5.000|G01Z10.000|G41G01X51.000D1|G01Y-26.000|G03X39.000I-6.000|G01Y-60.000|G40G01X45.000|G00X-45.000Y60.000|G41G01X-51.000D1|G01Y26.000|G03X-39.000I6.000|G00X45.000Y60.000",
             "G01Z-2.000|G41G01X51.000D1|G01Z-4.000|G01Z-5.000",
             "G01Z-5.500|G41G01X51.000D2|G03X39.000I-6.000|G41G01X51.000D2")
    End Sub

    <Fact>
    Public Sub UMizoCWritesToolCentreSlotsAndRemembers()
        Slot(Function() New FormUMizoC, "UMizoC.ini", U & UH & ";txtAD=0.3;txtSD=0.1",
             "G00X60.000Y45.000|G01Z10.000|G01Y45.700|G01X26.000|G03Y44.300J-0.700|G01X60.000|G01Y45.000|G00X-60.000Y-45.000|G01Y-45.700|G01X-26.000|G03Y-44.300J0.700|!G41",
             "G01Y45.700Z-2.000|G01Y45.700Z-4.000|G01Y45.700Z-5.000|G01Y45.000",
             "G01Z-5.500|G01Y45.900|G03Y44.100J-0.900|G01Y45.900|G03Y44.100J-0.900|G01Y45.000")
    End Sub

    <Fact>
    Public Sub UMizoCVWritesToolCentreSlotsAndRemembers()
        Slot(Function() New FormUMizoCV, "UMizoCV.ini", U & UV & ";txtAD=0.3;txtSD=0.1",
             "G00X45.000Y-60.000|G01Z10.000|G01X45.700|G01Y-26.000|G03X44.300I-0.700|G01Y-60.000|G01X45.000|G00X-45.000Y60.000|G01X-45.700|G01Y26.000|G03X-44.300I0.700|!G41",
             "G01X45.700Z-2.000|G01X45.700Z-4.000|G01X45.700Z-5.000|G01X45.000",
             "G01Z-5.500|G01X45.900|G03X44.100I-0.900|G01X45.900|G01X45.000")
    End Sub

    <Fact>
    Public Sub UMizoCmenWritesChamferedG41SlotsAndRemembers()
        Slot(Function() New FormUMizoCmen, "UMizoCmen.ini", C & CH,
             "G00X60.000Y60.000|G01Z-5.000|G01Z10.000|G41G01X60.000Y78.000D11|G01X48.000Y66.000|G01X26.000|G03Y54.000J-6.000|G01X48.000|G01X60.000Y42.000|G40G01X60.000Y60.000|G00X-60.000Y-60.000|G41G01X-60.000Y-78.000D11|G01X-48.000Y-66.000|G01X-26.000|G03Y-54.000J6.000",
             "G01Z-2.000|G41G01X60.000Y78.000D11|G01Z-4.000|G01Z-5.000|G00Z50.000",
             "G01Z-5.000|G41G01X60.000Y78.000D12|G41G01X60.000Y78.000D12")
    End Sub

    <Fact>
    Public Sub UMizoCmenVWritesChamferedG41SlotsAndRemembers()
        Slot(Function() New Brinorix.FormUMizoCmenV, "UMizoCmenV.ini", C & CV,
             "G00X60.000Y-10.000|G01Z10.000|G41G01X78.000Y-10.000D11|G01X66.000Y2.000|G01Y24.000|G03X54.000I-6.000|G01Y2.000|G01X42.000Y-10.000|G40G01X60.000Y-10.000|G00X-60.000Y110.000|G41G01X-78.000Y110.000D11|G01X-66.000Y98.000|G01Y76.000|G03X-54.000I6.000",
             "G01Z-2.000|G41G01X78.000Y-10.000D11|G01Z-4.000|G01Z-5.000",
             "G41G01X78.000Y-10.000D12|G41G01X78.000Y-10.000D12")
    End Sub

    <Fact>
    Public Sub UMizoCmenCWritesChamferedToolCentreSlotsAndRemembers()
        Slot(Function() New FormUMizoCmenC, "UMizoCmenC.ini", C & CH & ";txtAD=0.5;txtSD=0",
             "G00X60.000Y60.000|G01Z10.000|G01X63.889Y74.111|G01X50.278Y60.500|G01X26.000|G03Y59.500J-0.500|G01X50.278|G01X63.889Y45.889|G01X60.000Y60.000|G00X-60.000Y-60.000|G01X-63.889Y-74.111|G01X-50.278Y-60.500|G03Y-59.500J0.500|!G41",
             "G01X63.889Y74.111Z-2.000|G01X63.889Y74.111Z-4.000|G01X63.889Y74.111Z-5.000",
             "G01X63.536Y74.464|G01X50.071Y61.000|G03Y59.000J-1.000|G01X63.536Y74.464")
    End Sub

    <Fact>
    Public Sub UMizoCmenCVWritesChamferedToolCentreSlotsAndRemembers()
        Slot(Function() New FormUMizoCmenCV, "UMizoCmenCV.ini", C & CV & ";txtAD=0.5;txtSD=0",
             "G00X60.000Y-10.000|G01Z10.000|G01X74.111Y-13.889|G01X60.500Y-0.278|G01Y24.000|G03X59.500I-0.500|G01Y-0.278|G01X45.889Y-13.889|G01X60.000Y-10.000|G00X-60.000Y110.000|G01X-74.111Y113.889|G01X-60.500Y100.278|G01Y76.000|G03X-59.500I0.500|!G41",
             "G01X74.111Y-13.889Z-2.000|G01X74.111Y-13.889Z-4.000|G01X74.111Y-13.889Z-5.000",
             "G01X74.464Y-13.536|G01X61.000Y-0.071|G03X59.000I-1.000|G01X74.464Y-13.536")
    End Sub

    ' 荒取り表示：File10 は File9 の図形のあとに工具経路。時間：荒取りファイルの切削長さ
    <Fact>
    Public Sub UMizoRoughingPreviewAndTime()
        English = False
        FastX = 10000 : FastY = 10000 : FastZ = 5000 : G00Hosei = 1 : G01Hosei = 1
        Dim t = CloseMessages(), shown As New List(Of String)
        Dim g As New Timer With {.Interval = 100}
        AddHandler g.Tick, Sub()
                               For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If TypeOf w Is FormGraphKeyMizo Then shown.Add("graph") : w.Close()
                                   If TypeOf w Is FormNcTime Then shown.Add(DirectCast(w, FormNcTime).LblCutLen.Text) : w.Close()
                               Next
                           End Sub
        Dim f As New FormUMizo
        Try
            f.Show()
            Dim d = NewDir()
            Fill(f, U & UH & ";txtDir=" & d & ";txtFileAra=ara.nc;txtFileSiage=sia.nc;txtFileCheck=chk.nc")
            f.btnExe.PerformClick()
            g.Start()
            f.BtnDispA.PerformClick()
            f.BtnTimeA.PerformClick()
            Assert.Equal({"graph", "2404.389 mm"}, shown)
            Dim outline = File.ReadAllLines(Path.Combine(d, "File9")).TakeWhile(Function(s) s <> "-9999").ToArray()
            Dim plot = File.ReadAllLines(Path.Combine(d, "File10"))
            Assert.Equal(96, outline.Length)                   ' 8 溝 × 線・円弧・線 × 2 高さ
            Assert.Equal(outline, plot.Take(outline.Length))
            Assert.Equal({"1012", "0 0 5 60 45 5", "1012", "60 45 5 60 45 -1"}, plot.Skip(outline.Length).Take(4))
            Assert.Equal("-9999", plot.Last())
        Finally
            g.Stop() : t.Stop()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Menu2CaptionsFollowLanguage()
        Try
            For Each eng In {False, True}
                English = eng
                Using f As New FormMenu2
                    f.Show()
                    Assert.Equal(If(eng, "Key Slot  U Slot|Keyway|Uslot|U (Chamf)|Uslot|END", "キー溝　Ｕ溝|キー溝|U溝|Ｕ溝(Ｃ面)|U溝|終了"),
                                 String.Join("|", f.Text, f.btnExe3C.Text, f.btnExe4.Text, f.btnExe6CV.Text, f.btnExe4V.Text, f.btnEnd.Text))
                    Assert.Equal(If(eng, "Tool Center|Offset(G41)", "工具中心|オフセット（Ｇ４１）"), f.Label7.Text.Trim(" "c, "　"c) & "|" & f.Label6.Text.Trim())
                End Using
            Next
        Finally
            English = False
        End Try
    End Sub

    ' 1画面の一通り：空白で実行（メッセージ、書かない）、実行して3本を読む、閉じて .ini、開き直して比べ、座標クリアー
    Private Sub Slot(make As Func(Of Form), ini As String, inputs As String, chk As String, ara As String, sia As String)
        English = False
        Dim iniPath = Path.Combine(Application.StartupPath, ini)
        File.Delete(iniPath)
        Dim t = CloseMessages()
        Dim f = make(), f2 As Form = Nothing
        Try
            Dim d = NewDir()
            f.Show()                                            ' Load: Curdr = StartupPath
            inputs &= ";txtDir=" & d & ";txtFileAra=ara.nc;txtFileSiage=sia.nc;txtFileCheck=chk.nc"
            Fill(f, inputs & ";txtHaba=")
            Click(f, "btnExe")
            Assert.Equal({"空白の項目があります。空白を埋めてください。"}, Messages)
            Assert.Empty(Directory.GetFiles(d))
            Fill(f, inputs)
            Click(f, "btnExe")
            Assert.Contains("完了！", Messages)
            For Each p In {"chk.nc|" & chk, "ara.nc|" & ara, "sia.nc|" & sia}
                InOrder(File.ReadAllLines(Path.Combine(d, p.Split("|"c)(0))), p.Split("|"c).Skip(1))
            Next
            Dim before = Fields(f)
            f.Close()
            Assert.True(File.Exists(iniPath))
            f2 = make()
            f2.Show()
            Assert.Equal(before, Fields(f2))
            Click(f2, "btnDelXY")
            For Each n In {"txtY1", "txtY4", If(ini.StartsWith("Key"), "txtX1", "txtLOut"), If(ini.StartsWith("Key"), "txtX4", "txtROut")}
                Assert.Equal("", f2.Controls.Find(n, True)(0).Text)
            Next
        Finally
            t.Stop()
            f.Close()
            If f2 IsNot Nothing Then f2.Close()
            File.Delete(iniPath)
        End Try
    End Sub

    ' "名前=値;..." を画面の入力欄に入れ、G92 は「あり」
    Private Sub Fill(f As Form, inputs As String)
        For Each kv In inputs.Split(";"c)
            Dim p = kv.Split("="c)
            f.Controls.Find(p(0), True)(0).Text = p(1)
        Next
        DirectCast(f.Controls.Find("RdoBtnYes", True)(0), RadioButton).Checked = True
    End Sub

    Private Sub Click(f As Form, name As String)
        Messages.Clear()
        DirectCast(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    ' 入力欄と G92 の状態（記憶の比較用）
    Private Function Fields(f As Control) As String
        Dim s = ""
        For Each c As Control In f.Controls
            If TypeOf c Is TextBox Then s &= c.Name & "=" & c.Text & ";"
            If TypeOf c Is RadioButton Then s &= c.Name & "=" & DirectCast(c, RadioButton).Checked & ";"
            s &= Fields(c)
        Next
        Return s
    End Function

    ' 行がこの順に現れる（"!語" はどの行にも無い）
    Private Sub InOrder(lines() As String, want As IEnumerable(Of String))
        Dim i = 0
        For Each w In want
            If w.StartsWith("!") Then
                Assert.DoesNotContain(lines, Function(l) l.Contains(w.Substring(1)))
                Continue For
            End If
            Do While i < lines.Length AndAlso lines(i) <> w
                i += 1
            Loop
            Assert.True(i < lines.Length, "missing in order: " & w)
            i += 1
        Next
    End Sub
End Class
