Public Class MainTests
    Implements IDisposable

    ' テストで書いた .ini を消す
    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Path.Combine(Application.StartupPath, "Language.ini"))
        File.Delete(Path.Combine(Application.StartupPath, "Parameter.ini"))
    End Sub

    ' Teimen.exe の横（Application.StartupPath）に .ini を書いてメイン画面を開く
    Private Function OpenMain(ByVal lang() As String) As FormMain
        File.WriteAllLines(Path.Combine(Application.StartupPath, "Language.ini"), lang)
        File.WriteAllLines(Path.Combine(Application.StartupPath, "Parameter.ini"), {"ed.exe", "1", "2", "3", "4", "5"})
        Dim f As New FormMain
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub MainReadsIniFilesTogglesLanguageAndWritesParameterIniAtClose()
        Dim f As FormMain = OpenMain({"ENGLISH", "ON"})
        Assert.True(English)
        Assert.Equal({"ed.exe", "1", "2", "3", "4", "5"}, {UseEditor, FastX, FastY, FastZ, G00Hosei, G01Hosei}.Select(Function(v) CStr(v)))
        Assert.True(f.btnEnglish.Visible)
        Assert.Equal({"Japanese", "Base Plane Cutting", "Parameter", "END"}, {f.btnEnglish.Text, f.Text, f.btnSet.Text, f.btnEnd.Text})
        f.btnEnglish.PerformClick()
        Assert.False(English)
        Assert.Equal({"English", "底面加工　ＮＣデータ作成", "設定", "終了"}, {f.btnEnglish.Text, f.Text, f.btnSet.Text, f.btnEnd.Text})
        FastY = 7
        f.Close()
        Assert.Equal({"ed.exe", "1", "7", "3", "4", "5"}, File.ReadAllLines(Path.Combine(Application.StartupPath, "Parameter.ini")))
        ' 2行目が OFF ならボタンは出ない
        f = OpenMain({"JAPANESE", "OFF"})
        Assert.False(English)
        Assert.False(f.btnEnglish.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub SecondStartClosesAndLeavesParameterIniAlone()
        Dim held As New Threading.ManualResetEvent(False), release As New Threading.ManualResetEvent(False)
        Dim other As New Threading.Thread(Sub()
                                               Dim m As New Threading.Mutex(True, "Teimen")
                                               held.Set()
                                               release.WaitOne()
                                               m.ReleaseMutex()
                                               m.Close()
                                           End Sub)
        other.Start()
        held.WaitOne()
        Dim t As Timer = CloseMessages()
        Try
            Curdr = Application.StartupPath
            UseEditor = "other.exe"
            Dim f As FormMain = OpenMain({"JAPANESE", "ON"})
            Application.DoEvents()
            Assert.Equal({"すでにアプリケーションが起動しています。"}, Messages)
            Assert.True(f.IsDisposed)
            Assert.Equal({"ed.exe", "1", "2", "3", "4", "5"}, File.ReadAllLines(Path.Combine(Application.StartupPath, "Parameter.ini")))
        Finally
            t.Stop()
            release.Set()
            other.Join()
        End Try
    End Sub

    <Fact>
    Public Sub MenuButtonsRefuseThroughTheLicenceStandIn()
        Dim f As FormMain = OpenMain({"JAPANESE", "ON"})
        Dim t As Timer = CloseMessages()
        f.btnTeimen.PerformClick()
        f.btnKey.PerformClick()
        t.Stop()
        Assert.Equal(2, Messages.Where(Function(m) m.Contains("Teimen_UserMath.dll")).Count())
        Assert.False(Application.OpenForms.OfType(Of FormMenu1).Any() Or Application.OpenForms.OfType(Of FormMenu2).Any())
        f.Close()
    End Sub

    <Fact>
    Public Sub FormSetOkKeepsValuesAndCancelDropsThem()
        UseEditor = "a.exe" : FastX = 100 : G01Hosei = 1
        Dim f As New FormSet
        f.Show()
        Assert.Equal("100", f.txtFastX.Text)
        f.txtEditor.Text = "b.exe" : f.txtFastX.Text = "200" : f.txtG01Hosei.Text = "1.5"
        f.btnOK.PerformClick()
        Assert.Equal({"b.exe", "200", "1.5"}, {UseEditor, CStr(FastX), CStr(G01Hosei)})
        f = New FormSet
        f.Show()
        f.txtEditor.Text = "c.exe" : f.txtFastX.Text = "300"
        f.btnCancel.PerformClick()
        Assert.Equal({"b.exe", "200"}, {UseEditor, CStr(FastX)})
    End Sub
End Class
