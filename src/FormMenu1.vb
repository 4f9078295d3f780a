''' <summary>
''' Menu form that opens one of nine modal dialogs and labels itself in English or Japanese. Every
''' button handler follows the same sequence: it creates its dialog, shows it only if
''' UserRightCheck.UserCheckRight returns True, and then disposes it. The language choice is read
''' once, at load, from the English flag, and Hyoji writes every caption from that value.
''' </summary>
Public Class FormMenu1

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Load event runs before the form first appears, so Hyoji has set all captions before the
    ''' user sees any text; Handles MyBase.Load binds this handler even though its name differs from
    ''' the class name.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Hyoji()
    End Sub

    ''' <summary>
    ''' The dialog is built before the rights check and disposed either way; a form closed after
    ''' ShowDialog is only hidden, so Dispose is what releases it.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim frmMenu4 As New FormKijunMen
        ' Only an explicit True opens the dialog; on a denied check this handler shows no message
        ' and the menu stays open.
        If UserRightCheck.UserCheckRight() = True Then
            frmMenu4.ShowDialog()
        End If
        frmMenu4.Dispose()
    End Sub

    Private Sub btnExe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe2.Click
        Dim frmMenu5 As New FormKijunMen2
        If UserRightCheck.UserCheckRight() = True Then
            frmMenu5.ShowDialog()
        End If
        frmMenu5.Dispose()
    End Sub

    Private Sub btnExeV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExeV.Click
        Dim frmMenu6 As New FormKijunMenV
        If UserRightCheck.UserCheckRight() = True Then
            frmMenu6.ShowDialog()
        End If
        frmMenu6.Dispose()
    End Sub

    Private Sub btnExeV2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExeV2.Click
        Dim frmMenu7 As New FormKijunMenV2
        If UserRightCheck.UserCheckRight() = True Then
            frmMenu7.ShowDialog()
        End If
        frmMenu7.Dispose()
    End Sub

    ''' <summary>
    ''' The variable names frmMenu6 and frmMenu7 recur across handlers, but each is local, so no
    ''' handler shares an instance with another.
    ''' </summary>
    Private Sub btnExeK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExeK.Click
        Dim frmMenu6 As New FormKijunMenK
        If UserRightCheck.UserCheckRight() = True Then
            frmMenu6.ShowDialog()
        End If
        frmMenu6.Dispose()
    End Sub

    Private Sub btnExeK2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExeK2.Click
        Dim frmMenu7 As New FormKijunMenK2
        If UserRightCheck.UserCheckRight() = True Then
            frmMenu7.ShowDialog()
        End If
        frmMenu7.Dispose()
    End Sub

    Private Sub btnExeKV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExeKV.Click
        Dim frmMenu6 As New FormKijunMenVK
        If UserRightCheck.UserCheckRight() = True Then
            frmMenu6.ShowDialog()
        End If
        frmMenu6.Dispose()
    End Sub

    Private Sub btnExeKV2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExeKV2.Click
        Dim frmMenu7 As New FormKijunMenVK2
        If UserRightCheck.UserCheckRight() = True Then
            frmMenu7.ShowDialog()
        End If
        frmMenu7.Dispose()
    End Sub

    Private Sub btnExe5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe5.Click
        Dim frmMenu5 As New FormSideC
        If UserRightCheck.UserCheckRight() = True Then
            frmMenu5.ShowDialog()
        End If
        frmMenu5.Dispose()
    End Sub

    ''' <summary>
    ''' Any value of English other than True gives Japanese text; the flag is read only here, so a
    ''' later change is not shown until the form reloads.
    ''' </summary>
    Private Sub Hyoji()
        If English = True Then
            Me.Text = "Base Plane   Side Cutter"
            Label8.Text = "　← Horizontal " : Label9.Text = "　↑ Vertical   " : Label10.Text = "　↑ Vertical   " : Label11.Text = "　← Horizontal "
            Label4.Text = "------------ Product basis ------------"
            Label5.Text = "------------ Tool basis ---------------"
            ' The captions alternate 2 Way and Spiral across the pairs btnExe/btnExe2,
            ' btnExeV/btnExeV2, btnExeK/btnExeK2 and btnExeKV/btnExeKV2.
            btnExe.Text = "2 Way" : btnExe2.Text = "Spiral" : btnExeV.Text = "2 Way" : btnExeV2.Text = "Spiral" : btnExeK.Text = "2 Way" : btnExeK2.Text = "Spiral" : btnExeKV.Text = "2 Way" : btnExeKV2.Text = "Spiral" : btnExe5.Text = "  Side Cutter  "
            btnEnd.Text = "END"
        Else
            Me.Text = "底面加工　サイドカッター"
            Label8.Text = "　←　よこ方向　" : Label9.Text = "　↑　たて方向　" : Label10.Text = "　↑　たて方向　" : Label11.Text = "　←　よこ方向　"
            Label4.Text = "---------- 底面加工　製品基準 ----------"
            Label5.Text = "---------- 底面加工　工具基準 ----------"
            ' This branch sets the same controls as the English branch, so neither language leaves
            ' designer text behind.
            btnExe.Text = "往復" : btnExe2.Text = "渦巻き" : btnExeV.Text = "往復" : btnExeV2.Text = "渦巻き" : btnExeK.Text = "往復" : btnExeK2.Text = "渦巻き" : btnExeKV.Text = "往復" : btnExeKV2.Text = "渦巻き" : btnExe5.Text = "　サイド　カッター"
            btnEnd.Text = "終了"
        End If

    End Sub
End Class
