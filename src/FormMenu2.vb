''' <summary>
''' Serves as a menu that captions its title, labels and buttons in English or Japanese according to
''' the English flag, then opens one of ten slot dialog forms when its button is clicked. Each slot
''' button creates its own dialog, shows it modally only when UserRightCheck.UserCheckRight returns
''' True, and disposes it afterward whether or not it was shown. The summaries mark the C-suffixed
''' buttons as the centre (中心) variants, matching the Label7 tool-centre heading beside the Label6
''' offset (G41) heading. The end button simply closes this form.
''' </summary>
Public Class FormMenu2
    ''' <summary>
    ''' 　終了ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        ' Only this menu closes here; the slot dialogs are modal, so none can still be open when
        ' this button is clicked.
        Me.Close()
    End Sub

    ''' <summary>
    ''' フォームロード時処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All visible text is assigned here, so whatever captions the designer set are replaced
        ' before the form first appears.
        Call Hyoji()
    End Sub

    ''' <summary>
    '''　キー溝押下時処理                                 
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    Private Sub btnExe3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe3.Click
        ' The dialog is constructed before the rights check, so it exists even when the user is
        ' refused; the Dispose below covers both paths.
        Dim Form3 As New FormKeyMizo

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            ' ShowDialog blocks until the dialog closes, so the Dispose that follows only runs
            ' once the user is done with it.
            Form3.ShowDialog()
        End If

        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it has to
        ' be disposed explicitly here.
        Form3.Dispose()
        Form3 = Nothing
    End Sub

    ''' <summary>
    '''　U溝押下時処理                                    
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    Private Sub btnExe4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe4.Click
        Dim Form4 As New FormUMizo

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            Form4.ShowDialog()
        End If

        Form4.Dispose()
        Form4 = Nothing
    End Sub
    ''' <summary>
    ''' Follows the same create, check, show and dispose order as btnExe4_Click, but with
    ''' FormUMizoV; its caption equals btnExe4's, so the two are told apart only by where they sit
    ''' on the form.
    ''' </summary>
    Private Sub btnExe4V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe4V.Click
        Dim Form4 As New FormUMizoV

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            Form4.ShowDialog()
        End If

        Form4.Dispose()
        Form4 = Nothing
    End Sub

    ''' <summary>
    '''　Ｕ溝（Ｃ面）押下時処理                           
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    Private Sub btnExe6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe6.Click
        Dim Form6 As New FormUMizoCmen

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            Form6.ShowDialog()
        End If

        Form6.Dispose()
        Form6 = Nothing
    End Sub

    ''' <summary>
    ''' Same sequence as btnExe6_Click, opening FormUMizoCmenV instead.
    ''' </summary>
    Private Sub btnExe6V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe6V.Click
        Dim Form6 As New FormUMizoCmenV

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            Form6.ShowDialog()
        End If

        Form6.Dispose()
        Form6 = Nothing
    End Sub

    ''' <summary>
    '''　キー溝中心押下時処理                            
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    Private Sub btnExe3C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe3C.Click
        Dim Form3 As New FormKeyMizoC

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            Form3.ShowDialog()
        End If

        Form3.Dispose()
        Form3 = Nothing
    End Sub

    ''' <summary>
    '''　Ｕ溝中心押下時処理                               
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    Private Sub btnExe4C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe4C.Click
        Dim Form4 As New FormUMizoC

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            Form4.ShowDialog()
        End If

        Form4.Dispose()
        Form4 = Nothing
    End Sub

    ''' <summary>
    ''' Same sequence as btnExe4C_Click, opening FormUMizoCV instead.
    ''' </summary>
    Private Sub btnExe4CV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe4CV.Click
        Dim Form4 As New FormUMizoCV

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            Form4.ShowDialog()
        End If

        Form4.Dispose()
        Form4 = Nothing
    End Sub

    ''' <summary>
    '''　Ｕ溝（Ｃ面）中心押下時処理                       
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    Private Sub btnExe6C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe6C.Click
        Dim Form6 As New FormUMizoCmenC

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            Form6.ShowDialog()
        End If

        Form6.Dispose()
        Form6 = Nothing
    End Sub

    ''' <summary>
    ''' Same sequence as btnExe6C_Click, opening FormUMizoCmenCV instead.
    ''' </summary>
    Private Sub btnExe6CV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe6CV.Click
        Dim Form6 As New FormUMizoCmenCV

        '権限チェック
        If UserRightCheck.UserCheckRight() = True Then
            Form6.ShowDialog()
        End If

        Form6.Dispose()
        Form6 = Nothing
    End Sub

    ''' <summary>
    ''' Picks one of two complete caption sets, and every control set in one branch is also set in
    ''' the other, so a new control needs a caption in both branches.
    ''' </summary>
    Private Sub Hyoji()
        ' English is a flag defined outside this class; when it is False the Japanese captions are
        ' used.
        If English Then

            Me.Text = "Key Slot  U Slot"

            ' Label6 and Label7 head the two button groups: G41 is cutter radius compensation, so
            ' one group is captioned as working from the offset and the other from the tool
            ' centre.
            Label6.Text = "   Offset(G41)   "
            Label7.Text = "  Tool Center  "

            ' Label12 and Label13 carry the same caption, as do Label14 and Label15 below.
            Label12.Text = "　← Horizontal "
            Label13.Text = "　← Horizontal "

            Label14.Text = "　↑ Vertical   "
            Label15.Text = "　↑ Vertical   "

            btnExe3.Text = "Keyway"
            btnExe4.Text = "Uslot"
            btnExe6.Text = "U (Chamf)"
            ' The V buttons reuse the captions of btnExe4 and btnExe6 in both languages.
            btnExe4V.Text = "Uslot"
            btnExe6V.Text = "U (Chamf)"

            btnExe3C.Text = "Keyway"
            btnExe4C.Text = "Uslot"
            btnExe6C.Text = "U (Chamf)"
            btnExe4CV.Text = "Uslot"
            btnExe6CV.Text = "U (Chamf)"
            btnEnd.Text = "END"
        Else
            Me.Text = "キー溝　Ｕ溝"
            Label6.Text = "オフセット（Ｇ４１）"
            Label7.Text = " 　工具中心　 "

            Label12.Text = "　←　よこ方向　"
            Label13.Text = "　←　よこ方向　"

            Label14.Text = "　↑　たて方向　"
            Label15.Text = "　↑　たて方向　"

            ' Each Japanese caption here mirrors the English branch, control for control.
            btnExe3.Text = "キー溝"
            btnExe4.Text = "U溝"
            btnExe6.Text = "Ｕ溝(Ｃ面)"
            btnExe4V.Text = "U溝"
            btnExe6V.Text = "Ｕ溝(Ｃ面)"

            btnExe3C.Text = "キー溝"
            btnExe4C.Text = "U溝"
            btnExe6C.Text = "Ｕ溝(Ｃ面)"
            btnExe4CV.Text = "U溝"
            btnExe6CV.Text = "Ｕ溝(Ｃ面)"
            btnEnd.Text = "終了"
        End If

    End Sub
End Class
