<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMenu1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnExe = New System.Windows.Forms.Button()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.btnExe2 = New System.Windows.Forms.Button()
        Me.btnExe5 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnExeV2 = New System.Windows.Forms.Button()
        Me.btnExeV = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnExeKV2 = New System.Windows.Forms.Button()
        Me.btnExeKV = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnExeK2 = New System.Windows.Forms.Button()
        Me.btnExeK = New System.Windows.Forms.Button()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExe
        '
        Me.btnExe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe.Location = New System.Drawing.Point(5, 29)
        Me.btnExe.Name = "btnExe"
        Me.btnExe.Size = New System.Drawing.Size(89, 36)
        Me.btnExe.TabIndex = 1
        Me.btnExe.Text = "往復"
        Me.btnExe.UseVisualStyleBackColor = False
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnEnd.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.Location = New System.Drawing.Point(139, 394)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(197, 36)
        Me.btnEnd.TabIndex = 2
        Me.btnEnd.Text = "終了"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnExe2
        '
        Me.btnExe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe2.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe2.Location = New System.Drawing.Point(100, 30)
        Me.btnExe2.Name = "btnExe2"
        Me.btnExe2.Size = New System.Drawing.Size(89, 36)
        Me.btnExe2.TabIndex = 5
        Me.btnExe2.Text = "渦巻き"
        Me.btnExe2.UseVisualStyleBackColor = False
        '
        'btnExe5
        '
        Me.btnExe5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe5.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe5.Location = New System.Drawing.Point(122, 268)
        Me.btnExe5.Name = "btnExe5"
        Me.btnExe5.Size = New System.Drawing.Size(197, 36)
        Me.btnExe5.TabIndex = 17
        Me.btnExe5.Text = "　サイド　カッター"
        Me.btnExe5.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Blue
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(12, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(417, 19)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "---------- 底面加工　製品基準 ----------"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Blue
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(12, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(417, 19)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "---------- 底面加工　工具基準 ----------"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.btnExe2)
        Me.Panel7.Controls.Add(Me.btnExe)
        Me.Panel7.Location = New System.Drawing.Point(11, 31)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(202, 77)
        Me.Panel7.TabIndex = 26
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Blue
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(23, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(154, 19)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "　←　よこ方向　　"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.Label9)
        Me.Panel8.Controls.Add(Me.btnExeV2)
        Me.Panel8.Controls.Add(Me.btnExeV)
        Me.Panel8.Location = New System.Drawing.Point(228, 31)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(202, 77)
        Me.Panel8.TabIndex = 27
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Blue
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(23, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(157, 19)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "　↑　たて方向　　"
        '
        'btnExeV2
        '
        Me.btnExeV2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExeV2.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExeV2.Location = New System.Drawing.Point(100, 30)
        Me.btnExeV2.Name = "btnExeV2"
        Me.btnExeV2.Size = New System.Drawing.Size(89, 36)
        Me.btnExeV2.TabIndex = 5
        Me.btnExeV2.Text = "渦巻き"
        Me.btnExeV2.UseVisualStyleBackColor = False
        '
        'btnExeV
        '
        Me.btnExeV.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExeV.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExeV.Location = New System.Drawing.Point(5, 29)
        Me.btnExeV.Name = "btnExeV"
        Me.btnExeV.Size = New System.Drawing.Size(89, 36)
        Me.btnExeV.TabIndex = 1
        Me.btnExeV.Text = "往復"
        Me.btnExeV.UseVisualStyleBackColor = False
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.Label10)
        Me.Panel9.Controls.Add(Me.btnExeKV2)
        Me.Panel9.Controls.Add(Me.btnExeKV)
        Me.Panel9.Location = New System.Drawing.Point(228, 164)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(203, 77)
        Me.Panel9.TabIndex = 29
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Blue
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(23, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(157, 19)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "　↑　たて方向　　"
        '
        'btnExeKV2
        '
        Me.btnExeKV2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExeKV2.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExeKV2.Location = New System.Drawing.Point(100, 30)
        Me.btnExeKV2.Name = "btnExeKV2"
        Me.btnExeKV2.Size = New System.Drawing.Size(89, 36)
        Me.btnExeKV2.TabIndex = 5
        Me.btnExeKV2.Text = "渦巻き"
        Me.btnExeKV2.UseVisualStyleBackColor = False
        '
        'btnExeKV
        '
        Me.btnExeKV.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExeKV.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExeKV.Location = New System.Drawing.Point(5, 29)
        Me.btnExeKV.Name = "btnExeKV"
        Me.btnExeKV.Size = New System.Drawing.Size(89, 36)
        Me.btnExeKV.TabIndex = 1
        Me.btnExeKV.Text = "往復"
        Me.btnExeKV.UseVisualStyleBackColor = False
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel10.Controls.Add(Me.Label11)
        Me.Panel10.Controls.Add(Me.btnExeK2)
        Me.Panel10.Controls.Add(Me.btnExeK)
        Me.Panel10.Location = New System.Drawing.Point(11, 164)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(202, 77)
        Me.Panel10.TabIndex = 28
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Blue
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(23, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(154, 19)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "　←　よこ方向　　"
        '
        'btnExeK2
        '
        Me.btnExeK2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExeK2.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExeK2.Location = New System.Drawing.Point(100, 30)
        Me.btnExeK2.Name = "btnExeK2"
        Me.btnExeK2.Size = New System.Drawing.Size(89, 36)
        Me.btnExeK2.TabIndex = 5
        Me.btnExeK2.Text = "渦巻き"
        Me.btnExeK2.UseVisualStyleBackColor = False
        '
        'btnExeK
        '
        Me.btnExeK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExeK.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExeK.Location = New System.Drawing.Point(5, 29)
        Me.btnExeK.Name = "btnExeK"
        Me.btnExeK.Size = New System.Drawing.Size(89, 36)
        Me.btnExeK.TabIndex = 1
        Me.btnExeK.Text = "往復"
        Me.btnExeK.UseVisualStyleBackColor = False
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel11.Controls.Add(Me.Panel9)
        Me.Panel11.Controls.Add(Me.Panel10)
        Me.Panel11.Controls.Add(Me.Panel8)
        Me.Panel11.Controls.Add(Me.Panel7)
        Me.Panel11.Controls.Add(Me.Label5)
        Me.Panel11.Controls.Add(Me.Label4)
        Me.Panel11.Controls.Add(Me.btnExe5)
        Me.Panel11.Location = New System.Drawing.Point(15, 53)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(442, 322)
        Me.Panel11.TabIndex = 30
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.NavajoWhite
        Me.Panel1.BackgroundImage = Global.Teimen.My.Resources.Resources.AutoNC
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel1.Location = New System.Drawing.Point(18, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(141, 39)
        Me.Panel1.TabIndex = 4
        '
        'FormMenu1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.ClientSize = New System.Drawing.Size(469, 446)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnEnd)
        Me.Name = "FormMenu1"
        Me.Text = "底面加工　サイドカッター"
        Me.Panel7.ResumeLayout(false)
        Me.Panel7.PerformLayout
        Me.Panel8.ResumeLayout(false)
        Me.Panel8.PerformLayout
        Me.Panel9.ResumeLayout(false)
        Me.Panel9.PerformLayout
        Me.Panel10.ResumeLayout(false)
        Me.Panel10.PerformLayout
        Me.Panel11.ResumeLayout(false)
        Me.Panel11.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents btnExe As System.Windows.Forms.Button
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnExe2 As System.Windows.Forms.Button
    Friend WithEvents btnExe5 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnExeV2 As System.Windows.Forms.Button
    Friend WithEvents btnExeV As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnExeKV2 As System.Windows.Forms.Button
    Friend WithEvents btnExeKV As System.Windows.Forms.Button
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnExeK2 As System.Windows.Forms.Button
    Friend WithEvents btnExeK As System.Windows.Forms.Button
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
End Class
