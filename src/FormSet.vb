''' <summary>
''' 設定：エディターと、加工時間の早送り速度・補正係数。ＯＫで共通の値に入れ、キャンセルでは変えない
''' </summary>
Public Class FormSet

    Private Sub FormSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each field shows the current shared value as text. The same globals feed GetNcTime,
        ' which returns 1 when an axis that moves has a rapid rate of zero or less.
        txtEditor.Text = UseEditor
        txtFastX.Text = FastX
        txtFastY.Text = FastY
        txtFastZ.Text = FastZ
        txtG00Hosei.Text = G00Hosei
        txtG01Hosei.Text = G01Hosei
        If English Then
            Me.Text = "Parameter"
            Label1.Text = "Editor (Full Path)"
            Label2.Text = "Rapid Feed X (mm/min)"
            Label3.Text = "Rapid Feed Y (mm/min)"
            Label4.Text = "Rapid Feed Z (mm/min)"
            Label5.Text = "Rapid Time Factor"
            Label6.Text = "Cutting Time Factor"
            btnOK.Text = "OK"
            btnCancel.Text = "CANCEL"
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' 全部読めてから入れるので、読めない欄があれば何も変わらない
            Dim fx As Double = txtFastX.Text, fy As Double = txtFastY.Text, fz As Double = txtFastZ.Text
            Dim h0 As Double = txtG00Hosei.Text, h1 As Double = txtG01Hosei.Text
            ' The editor path is taken as typed, with no check, and only once all five numbers
            ' have converted.
            UseEditor = txtEditor.Text
            FastX = fx : FastY = fy : FastZ = fz
            G00Hosei = h0 : G01Hosei = h1
            Me.Close()
        Catch ex As Exception
            If English Then
                MsgBox("Input Numbers.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Closing here leaves every shared value as it was.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
