<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSet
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
        Me.txtEditor = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFastX = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFastY = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFastZ = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtG00Hosei = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtG01Hosei = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        '見出し（左）と入力欄（右）を1行ずつ並べる
        '
        Dim captions() As System.Windows.Forms.Label = {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6}
        Dim boxes() As System.Windows.Forms.TextBox = {Me.txtEditor, Me.txtFastX, Me.txtFastY, Me.txtFastZ, Me.txtG00Hosei, Me.txtG01Hosei}
        For i As Integer = 0 To 5
            captions(i).Location = New System.Drawing.Point(12, 20 + i * 34)
            captions(i).Size = New System.Drawing.Size(170, 20)
            captions(i).TextAlign = System.Drawing.ContentAlignment.MiddleRight
            boxes(i).Location = New System.Drawing.Point(190, 20 + i * 34)
            boxes(i).Size = New System.Drawing.Size(120, 19)
            boxes(i).TabIndex = i
            boxes(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.Controls.Add(captions(i))
            Me.Controls.Add(boxes(i))
        Next
        Me.txtEditor.Size = New System.Drawing.Size(300, 19)
        Me.txtEditor.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.Label1.Text = "エディター（フルパス）"
        Me.Label2.Text = "早送り速度 X (mm/min)"
        Me.Label3.Text = "早送り速度 Y (mm/min)"
        Me.Label4.Text = "早送り速度 Z (mm/min)"
        Me.Label5.Text = "早送り時間の補正係数"
        Me.Label6.Text = "切削時間の補正係数"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(260, 228)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 32)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "ＯＫ"
        Me.Controls.Add(Me.btnOK)
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(380, 228)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 32)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "キャンセル"
        Me.Controls.Add(Me.btnCancel)
        '
        'FormSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(510, 276)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEditor As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFastX As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFastY As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFastZ As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtG00Hosei As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtG01Hosei As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
