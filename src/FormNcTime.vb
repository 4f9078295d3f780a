''' <summary>
''' 加工時間の表示。GetNcTime が求めた距離と時間を出す
''' </summary>
Public Class FormNcTime

    Private Sub FormNcTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' G01Len, G01Time and the G00 pair are module totals left by GetNcTime, so the labels show
        ' whatever that function last computed.
        LblCutLen.Text = Format(G01Len, "0.000") & " mm"
        LblCutTime.Text = Hms(G01Time)
        LblRapidLen.Text = Format(G00Len, "0.000") & " mm"
        LblRapidTime.Text = Hms(G00Time)
        LblTotal.Text = Hms(G01Time + G00Time)
        If English Then
            Me.Text = "Machining Time"
            Label1.Text = "File Name"
            Label2.Text = "Cutting Length"
            Label3.Text = "Cutting Time"
            Label4.Text = "Rapid Length"
            Label5.Text = "Rapid Time"
            Label6.Text = "Total Time"
            btnClose.Text = "Close"
        End If
    End Sub

    ' 分を h:mm:ss にする
    Private Function Hms(ByVal minutes As Double) As String
        ' Minutes become whole seconds, rounded: 9 minutes gives 540 s and "0:09:00". Hours are
        ' neither padded nor wrapped, so 125.5 minutes gives 7530 s and "2:05:30".
        Dim s As Long = CLng(Math.Round(minutes * 60))
        Return (s \ 3600) & ":" & Format((s \ 60) Mod 60, "00") & ":" & Format(s Mod 60, "00")
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
