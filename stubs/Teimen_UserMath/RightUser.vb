' 代替品（スタブ）：入手できないライセンス DLL Teimen_UserMath.dll の代わり。
' 本物の応答を知らないので、どの問い合わせにも正しい応答を返さず、ライセンス確認は常に拒否される。
Public Class RightUser
    Public CustomerName As String = ""
    Public MachineName As String = ""

    ' 問い合わせへの応答。常に空（拒否）
    Public Function Ask(ByVal request As String) As String
        Return ""
    End Function

    ' プログラム名。常に空（拒否）
    Public Function PrName(ByVal question As String) As String
        Return ""
    End Function

    ' 登録されたネットワークの種類と物理アドレス。常に空（拒否）
    Public Sub User(ByVal question As String, ByRef code1 As String, ByRef code2 As String)
        code1 = ""
        code2 = ""
    End Sub
End Class
