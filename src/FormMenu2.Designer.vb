<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMenu2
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
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnExe3 = New System.Windows.Forms.Button
        Me.btnExe4 = New System.Windows.Forms.Button
        Me.btnExe6 = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnExe4V = New System.Windows.Forms.Button
        Me.btnExe6V = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.btnExe4CV = New System.Windows.Forms.Button
        Me.btnExe6CV = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnExe3C = New System.Windows.Forms.Button
        Me.btnExe4C = New System.Windows.Forms.Button
        Me.btnExe6C = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnEnd.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.Location = New System.Drawing.Point(136, 357)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(197, 36)
        Me.btnEnd.TabIndex = 2
        Me.btnEnd.Text = "終了"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnExe3
        '
        Me.btnExe3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe3.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe3.Location = New System.Drawing.Point(44, 12)
        Me.btnExe3.Name = "btnExe3"
        Me.btnExe3.Size = New System.Drawing.Size(101, 36)
        Me.btnExe3.TabIndex = 6
        Me.btnExe3.Text = "キー溝"
        Me.btnExe3.UseVisualStyleBackColor = False
        '
        'btnExe4
        '
        Me.btnExe4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe4.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe4.Location = New System.Drawing.Point(5, 92)
        Me.btnExe4.Name = "btnExe4"
        Me.btnExe4.Size = New System.Drawing.Size(73, 36)
        Me.btnExe4.TabIndex = 12
        Me.btnExe4.Text = "U溝"
        Me.btnExe4.UseVisualStyleBackColor = False
        '
        'btnExe6
        '
        Me.btnExe6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe6.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe6.Location = New System.Drawing.Point(82, 92)
        Me.btnExe6.Name = "btnExe6"
        Me.btnExe6.Size = New System.Drawing.Size(110, 36)
        Me.btnExe6.TabIndex = 19
        Me.btnExe6.Text = "Ｕ溝(Ｃ面)"
        Me.btnExe6.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Panel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.btnExe4V)
        Me.Panel5.Controls.Add(Me.btnExe6V)
        Me.Panel5.Controls.Add(Me.btnExe3)
        Me.Panel5.Controls.Add(Me.btnExe4)
        Me.Panel5.Controls.Add(Me.btnExe6)
        Me.Panel5.Location = New System.Drawing.Point(225, 45)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(204, 221)
        Me.Panel5.TabIndex = 24
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Blue
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(21, 148)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(157, 19)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "　↑　たて方向　　"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Blue
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(21, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(154, 19)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "　←　よこ方向　　"
        '
        'btnExe4V
        '
        Me.btnExe4V.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe4V.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe4V.Location = New System.Drawing.Point(5, 170)
        Me.btnExe4V.Name = "btnExe4V"
        Me.btnExe4V.Size = New System.Drawing.Size(73, 36)
        Me.btnExe4V.TabIndex = 21
        Me.btnExe4V.Text = "U溝"
        Me.btnExe4V.UseVisualStyleBackColor = False
        '
        'btnExe6V
        '
        Me.btnExe6V.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe6V.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe6V.Location = New System.Drawing.Point(82, 171)
        Me.btnExe6V.Name = "btnExe6V"
        Me.btnExe6V.Size = New System.Drawing.Size(110, 36)
        Me.btnExe6V.TabIndex = 22
        Me.btnExe6V.Text = "Ｕ溝(Ｃ面)"
        Me.btnExe6V.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Blue
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Yellow
        Me.Label6.Location = New System.Drawing.Point(236, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(183, 29)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "オフセット（Ｇ４１）"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Panel6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.btnExe4CV)
        Me.Panel6.Controls.Add(Me.btnExe6CV)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.Label13)
        Me.Panel6.Controls.Add(Me.btnExe3C)
        Me.Panel6.Controls.Add(Me.btnExe4C)
        Me.Panel6.Controls.Add(Me.btnExe6C)
        Me.Panel6.Location = New System.Drawing.Point(12, 45)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(201, 221)
        Me.Panel6.TabIndex = 25
        '
        'btnExe4CV
        '
        Me.btnExe4CV.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe4CV.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe4CV.Location = New System.Drawing.Point(3, 171)
        Me.btnExe4CV.Name = "btnExe4CV"
        Me.btnExe4CV.Size = New System.Drawing.Size(73, 36)
        Me.btnExe4CV.TabIndex = 23
        Me.btnExe4CV.Text = "U溝"
        Me.btnExe4CV.UseVisualStyleBackColor = False
        '
        'btnExe6CV
        '
        Me.btnExe6CV.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe6CV.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe6CV.Location = New System.Drawing.Point(80, 172)
        Me.btnExe6CV.Name = "btnExe6CV"
        Me.btnExe6CV.Size = New System.Drawing.Size(110, 36)
        Me.btnExe6CV.TabIndex = 24
        Me.btnExe6CV.Text = "Ｕ溝(Ｃ面)"
        Me.btnExe6CV.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Blue
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(21, 148)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(157, 19)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "　↑　たて方向　　"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Blue
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(23, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(154, 19)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "　←　よこ方向　　"
        '
        'btnExe3C
        '
        Me.btnExe3C.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe3C.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe3C.Location = New System.Drawing.Point(46, 12)
        Me.btnExe3C.Name = "btnExe3C"
        Me.btnExe3C.Size = New System.Drawing.Size(101, 36)
        Me.btnExe3C.TabIndex = 6
        Me.btnExe3C.Text = "キー溝"
        Me.btnExe3C.UseVisualStyleBackColor = False
        '
        'btnExe4C
        '
        Me.btnExe4C.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe4C.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe4C.Location = New System.Drawing.Point(5, 92)
        Me.btnExe4C.Name = "btnExe4C"
        Me.btnExe4C.Size = New System.Drawing.Size(71, 36)
        Me.btnExe4C.TabIndex = 12
        Me.btnExe4C.Text = "U溝"
        Me.btnExe4C.UseVisualStyleBackColor = False
        '
        'btnExe6C
        '
        Me.btnExe6C.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe6C.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe6C.Location = New System.Drawing.Point(81, 92)
        Me.btnExe6C.Name = "btnExe6C"
        Me.btnExe6C.Size = New System.Drawing.Size(111, 36)
        Me.btnExe6C.TabIndex = 19
        Me.btnExe6C.Text = "Ｕ溝(Ｃ面)"
        Me.btnExe6C.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Yellow
        Me.Label7.Location = New System.Drawing.Point(24, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(161, 29)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "　 工具中心 　"
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12.Controls.Add(Me.Label7)
        Me.Panel12.Controls.Add(Me.Panel6)
        Me.Panel12.Controls.Add(Me.Label6)
        Me.Panel12.Controls.Add(Me.Panel5)
        Me.Panel12.Location = New System.Drawing.Point(12, 53)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(442, 283)
        Me.Panel12.TabIndex = 31
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.NavajoWhite
        Me.Panel1.BackgroundImage = My.Resources.Resources.AutoNC
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel1.Location = New System.Drawing.Point(18, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(141, 39)
        Me.Panel1.TabIndex = 4
        '
        'FormMenu2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.ClientSize = New System.Drawing.Size(469, 405)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnEnd)
        Me.Name = "FormMenu2"
        Me.Text = "底面加工　ＮＣデータ作成"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnExe3 As System.Windows.Forms.Button
    Friend WithEvents btnExe4 As System.Windows.Forms.Button
    Friend WithEvents btnExe6 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnExe3C As System.Windows.Forms.Button
    Friend WithEvents btnExe4C As System.Windows.Forms.Button
    Friend WithEvents btnExe6C As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnExe4V As System.Windows.Forms.Button
    Friend WithEvents btnExe6V As System.Windows.Forms.Button
    Friend WithEvents btnExe4CV As System.Windows.Forms.Button
    Friend WithEvents btnExe6CV As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
End Class
