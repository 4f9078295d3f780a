''' <summary>
''' 最新情報：メイン画面のリンクのページを開く
''' </summary>
Public Class FormWeb
    Inherits System.Windows.Forms.Form

    Friend WithEvents WebBrowser1 As New System.Windows.Forms.WebBrowser

    ''' <summary>
    ''' The browser is built in code and fills the whole client area; Load replaces the Japanese
    ''' title when English is set.
    ''' </summary>
    Public Sub New()
        Me.Text = "最新情報"
        Me.ClientSize = New System.Drawing.Size(800, 600)
        WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(WebBrowser1)
    End Sub

    Private Sub FormWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English Then Me.Text = "New Information"
        ' Navigation runs on every load, so each new window fetches the page again.
        WebBrowser1.Navigate("http://www.maker.example")
    End Sub
End Class
