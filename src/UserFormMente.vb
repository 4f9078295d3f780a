''' <summary>
''' メンテナンス：このパソコンのライセンス登録（レジストリ２か所）の状態を表示する。何も書き込まない
''' </summary>
Public Class UserFormMente
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblS1 As New System.Windows.Forms.Label
    Friend WithEvents LblS2 As New System.Windows.Forms.Label
    Friend WithEvents btnEnd As New System.Windows.Forms.Button

    ''' <summary>
    ''' Controls are built in code. Title and button text start in Japanese, and Load switches them
    ''' when English is set.
    ''' </summary>
    Public Sub New()
        Me.Text = "メンテナンス"
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.ClientSize = New System.Drawing.Size(360, 150)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        LblS1.SetBounds(20, 20, 320, 24)
        LblS2.SetBounds(20, 56, 320, 24)
        btnEnd.SetBounds(230, 100, 110, 32)
        btnEnd.Text = "終了"
        Me.Controls.AddRange({LblS1, LblS2, btnEnd})
    End Sub

    Private Sub UserFormMente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim R1, S1, R2, S2 As Boolean
        ' Each check fills a pair of flags, which RegText turns into one label line per place.
        CheckRegS1(R1, S1)
        CheckRegS2(R2, S2)
        If English Then
            Me.Text = "Maintenance"
            btnEnd.Text = "END"
        End If
        LblS1.Text = RegText("S1", R1, S1)
        LblS2.Text = RegText("S2", R2, S2)
    End Sub

    ' R：値がある、S：値が正しい
    Private Function RegText(ByVal place As String, ByVal R As Boolean, ByVal S As Boolean) As String
        If English Then
            ' The validity part is added only when a value is present. R True with S False gives
            ' "Registry S1 : Registered / Invalid"; R False gives "Registry S1 : Not Registered",
            ' whatever S is. IIf evaluates every branch and returns Object, which is concatenated
            ' as text.
            Return "Registry " & place & " : " & IIf(R, "Registered", "Not Registered") & IIf(R, IIf(S, " / Valid", " / Invalid"), "")
        Else
            Return "レジストリ" & place & "：" & IIf(R, "登録あり", "登録なし") & IIf(R, IIf(S, "（有効）", "（無効）"), "")
        End If
    End Function

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub
End Class
