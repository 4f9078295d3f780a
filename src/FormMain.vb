' Runs the start-up menu window. On load it uses a named mutex to stop a second running copy,
' reads the display language and six machining parameters from two ini files next to the program,
' and applies the window texts through Hyoji. The buttons open the maintenance, settings and two
' cutting-menu dialogs; the cutting menus open only after UserCheckRight passes. On close, the
' copy that won the mutex writes the parameters back in the same order they were read.
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms

Public Class FormMain
    Dim objMutex As Mutex
    ''' <summary>
    ''' True only after this instance acquires the mutex, so a rejected second copy never overwrites
    ''' Parameter.ini when it closes.
    ''' </summary>
    Dim blnStarted As Boolean = False

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        ' Close raises FormClosing, so the parameters are saved before the application exits.
        Me.Close()
        Application.Exit()
    End Sub


    Private Sub FormMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If blnStarted Then
            ' The line order here must match the reads in FormMain_Load, or values shift into the
            ' wrong settings on the next start.
            Dim SW As New StreamWriter(Curdr & "\Parameter.ini")
            SW.WriteLine(UseEditor)
            SW.WriteLine(FastX)
            SW.WriteLine(FastY)
            SW.WriteLine(FastZ)
            SW.WriteLine(G00Hosei)
            SW.WriteLine(G01Hosei)
            SW.Close()
        End If
        objMutex.Close()
    End Sub

    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '重複チェック
        objMutex = New Mutex(False, "Teimen")
        ' A zero timeout means the check does not wait: if another copy owns the mutex, this form
        ' closes at once. Language.ini has not been read yet, so the message uses whatever value
        ' English holds before load.
        If Not objMutex.WaitOne(0, False) Then
            If English Then
                MessageBox.Show("Already Program has started!")
            Else
                MessageBox.Show("すでにアプリケーションが起動しています。")
            End If
            Me.Close()
            Exit Sub
        End If
        blnStarted = True

        Try
            Curdr = Application.StartupPath()
            If File.Exists(Curdr & "\Language.ini") Then
                Dim SR As New StreamReader(Curdr & "\Language.ini")
                Dim GetStr As String = "", GetStr2 As String = ""
                GetStr = SR.ReadLine()
                GetStr2 = SR.ReadLine()
                SR.Close()
                ' Any first line other than exactly ENGLISH selects Japanese, including an empty
                ' file.
                If GetStr = "ENGLISH" Then
                    English = True
                Else
                    English = False
                End If
                ' Only OFF hides the language button, and a missing second line shows it. If
                ' Language.ini is absent, none of this runs and the button keeps its designer
                ' state.
                If GetStr2 = "OFF" Then
                    LangButton = False
                Else
                    LangButton = True
                End If
                If LangButton Then
                    btnEnglish.Visible = True
                    If English Then
                        btnEnglish.Text = "Japanese"
                    Else
                        btnEnglish.Text = "English"
                    End If
                Else
                    btnEnglish.Visible = False
                End If
            End If
            If File.Exists(Curdr & "\Parameter.ini") Then
                Dim SR As New StreamReader(Curdr & "\Parameter.ini")
                ' The six values are read in a fixed order, and a shorter file leaves the later
                ' values as Nothing.
                UseEditor = SR.ReadLine()
                FastX = SR.ReadLine()
                FastY = SR.ReadLine()
                FastZ = SR.ReadLine()
                G00Hosei = SR.ReadLine()
                G01Hosei = SR.ReadLine()
                SR.Close()
            End If
            Hyoji()
        Catch ex As Exception
            ' One handler covers both files, so a failure skips Hyoji and any reads after the
            ' failing one.
            MsgBox(Curdr & "\Language.iniまたは、Parameter.iniファイルが読めません。" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub btnMainta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainta.Click
        'メンテナンスメニュー
        Dim f As New UserFormMente
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub btnEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnglish.Click
        ' The toggle lives only in memory and is not written to Language.ini, so the next start
        ' uses the file again.
        If English Then
            English = False
            btnEnglish.Text = "English"
        Else
            English = True
            btnEnglish.Text = "Japanese"
        End If
        Hyoji()
    End Sub

    Private Sub Hyoji()
        If English Then
            Me.Text = "Base Plane Cutting"
            Label1.Text = "Base Plane Cutting"
            Label2.Text = "Keyway, U Slot, Side Cutter"
            Label3.Text = "New Information"
            ' Panel2 and Panel4 are swapped by language, so only one of them is shown at a time.
            Panel2.Visible = False
            Panel4.Visible = True
            btnMainta.Text = "Maintenance"
            btnSet.Text = "Parameter"
            btnTeimen.Text = "Base Plane   Side Cutter"
            btnKey.Text = "Key Slot       U Slot"
            btnEnd.Text = "END"
        Else
            Me.Text = "底面加工　ＮＣデータ作成"
            Label1.Text = "底面加工　ＮＣデータ作成"
            Label2.Text = "底面、キー溝、Ｕ溝、サイドカッター"
            Label3.Text = " 　　　最新情報"
            Panel2.Visible = True
            Panel4.Visible = False
            btnMainta.Text = "メンテナンス"
            btnSet.Text = "設定"
            btnTeimen.Text = "底面加工　　サイドカッター"
            btnKey.Text = "キー溝　　Ｕ溝"
            btnEnd.Text = "終了"
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim f As New FormWeb
        ' This form is shown modeless and is not disposed here, unlike the dialogs.
        f.Show()
    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim f As New FormSet
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub btnTeimen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTeimen.Click
        ' The form is created before the rights check and is disposed whether or not it was shown.
        Dim f As New FormMenu1
        If UserCheckRight() = True Then
            f.ShowDialog()
        End If
        f.Dispose()
    End Sub

    Private Sub btnKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKey.Click
        Dim f As New FormMenu2
        If UserCheckRight() = True Then
            f.ShowDialog()
        End If
        f.Dispose()
    End Sub
End Class
