Partial Class RegPost
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
		Me.TextBox2 = New System.Windows.Forms.TextBox
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Location = New System.Drawing.Point(144, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(184, 16)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "回帰結果の特性値の設定"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(16, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(408, 16)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "特性値Yの番号を指定してください。重回帰結果サブファイルは自動設定されます。"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(32, 88)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(72, 16)
		Me.Label3.TabIndex = 8
		Me.Label3.Text = "特性値番号"
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(48, 56)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(376, 16)
		Me.Label4.TabIndex = 7
		Me.Label4.Text = "Label4"
		'
		'Button1
		'
        Me.Button1.BackColor = System.Drawing.SystemColors.ControlLight
		Me.Button1.Location = New System.Drawing.Point(96, 176)
		Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
		Me.Button1.TabIndex = 3
		Me.Button1.Text = "設定"
        Me.Button1.UseVisualStyleBackColor = False
		'
		'Button2
		'
        Me.Button2.BackColor = System.Drawing.SystemColors.ControlLight
		Me.Button2.Location = New System.Drawing.Point(248, 176)
		Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
		Me.Button2.TabIndex = 4
		Me.Button2.Text = "戻る"
        Me.Button2.UseVisualStyleBackColor = False
		'
		'Button3
		'
        Me.Button3.BackColor = System.Drawing.SystemColors.ControlLight
		Me.Button3.Location = New System.Drawing.Point(16, 128)
		Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(160, 24)
		Me.Button3.TabIndex = 1
		Me.Button3.Text = "重回帰結果サブファイル指定"
        Me.Button3.UseVisualStyleBackColor = False
		'
		'TextBox1
		'
		Me.TextBox1.Location = New System.Drawing.Point(184, 128)
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.Size = New System.Drawing.Size(296, 19)
		Me.TextBox1.TabIndex = 2
		Me.TextBox1.Text = "TextBox1"
		'
		'TextBox2
		'
		Me.TextBox2.Location = New System.Drawing.Point(104, 88)
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.Size = New System.Drawing.Size(64, 19)
		Me.TextBox2.TabIndex = 0
		Me.TextBox2.Text = "TextBox2"
		'
		'RegPost
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.ClientSize = New System.Drawing.Size(496, 222)
		Me.Controls.Add(Me.TextBox2)
		Me.Controls.Add(Me.TextBox1)
		Me.Controls.Add(Me.Button3)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Name = "RegPost"
		Me.Text = "RegPost"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

#End Region
End Class
