<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNcTime
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblFile = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblCutLen = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblCutTime = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblRapidLen = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblRapidTime = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LblTotal = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        '見出し（左）と値（右）を1行ずつ並べる
        '
        Dim captions() As System.Windows.Forms.Label = {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6}
        Dim values() As System.Windows.Forms.Label = {Me.LblFile, Me.LblCutLen, Me.LblCutTime, Me.LblRapidLen, Me.LblRapidTime, Me.LblTotal}
        For i As Integer = 0 To 5
            captions(i).Location = New System.Drawing.Point(20, 20 + i * 34)
            captions(i).Size = New System.Drawing.Size(130, 24)
            captions(i).TextAlign = System.Drawing.ContentAlignment.MiddleRight
            values(i).BackColor = System.Drawing.Color.White
            values(i).BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            values(i).Location = New System.Drawing.Point(160, 20 + i * 34)
            values(i).Size = New System.Drawing.Size(200, 24)
            values(i).TextAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.Controls.Add(captions(i))
            Me.Controls.Add(values(i))
        Next
        Me.Label1.Text = "ファイル名"
        Me.Label2.Text = "切削距離"
        Me.Label3.Text = "切削時間"
        Me.Label4.Text = "早送り距離"
        Me.Label5.Text = "早送り時間"
        Me.Label6.Text = "合計時間"
        Me.LblFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(250, 228)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(110, 32)
        Me.btnClose.Text = "閉じる"
        Me.Controls.Add(Me.btnClose)
        '
        'FormNcTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(384, 276)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormNcTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "加工時間"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblFile As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblCutLen As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblCutTime As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblRapidLen As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LblRapidTime As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LblTotal As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
