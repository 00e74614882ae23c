<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 設定ダイアログ
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Lメール1 = New System.Windows.Forms.Label()
        Me.TB1ホスト = New System.Windows.Forms.TextBox()
        Me.TB2ポート = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TB3タイムアウト = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TB4ユーザー名 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TB5送信元 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TB6パスワ = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TB7送信先 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Lステータス = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lメール1
        '
        Me.Lメール1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lメール1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lメール1.Location = New System.Drawing.Point(13, 13)
        Me.Lメール1.Name = "Lメール1"
        Me.Lメール1.Size = New System.Drawing.Size(236, 16)
        Me.Lメール1.TabIndex = 0
        Me.Lメール1.Text = "SMTPサーバー　(smtp.gmail.com)"
        '
        'TB1ホスト
        '
        Me.TB1ホスト.Location = New System.Drawing.Point(255, 13)
        Me.TB1ホスト.Name = "TB1ホスト"
        Me.TB1ホスト.Size = New System.Drawing.Size(223, 19)
        Me.TB1ホスト.TabIndex = 1
        '
        'TB2ポート
        '
        Me.TB2ポート.Location = New System.Drawing.Point(255, 38)
        Me.TB2ポート.Name = "TB2ポート"
        Me.TB2ポート.Size = New System.Drawing.Size(223, 19)
        Me.TB2ポート.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Location = New System.Drawing.Point(13, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(236, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "SMTPのポート番号　(587)"
        '
        'TB3タイムアウト
        '
        Me.TB3タイムアウト.Location = New System.Drawing.Point(255, 63)
        Me.TB3タイムアウト.Name = "TB3タイムアウト"
        Me.TB3タイムアウト.Size = New System.Drawing.Size(223, 19)
        Me.TB3タイムアウト.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Location = New System.Drawing.Point(13, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(236, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "タイムアウト　(10000)"
        '
        'TB4ユーザー名
        '
        Me.TB4ユーザー名.Location = New System.Drawing.Point(255, 88)
        Me.TB4ユーザー名.Name = "TB4ユーザー名"
        Me.TB4ユーザー名.Size = New System.Drawing.Size(223, 19)
        Me.TB4ユーザー名.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Location = New System.Drawing.Point(13, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(236, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "ユーザー名(recent:xxxxxx@gmail.com)"
        '
        'TB5送信元
        '
        Me.TB5送信元.Location = New System.Drawing.Point(551, 212)
        Me.TB5送信元.Name = "TB5送信元"
        Me.TB5送信元.Size = New System.Drawing.Size(254, 19)
        Me.TB5送信元.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Location = New System.Drawing.Point(309, 212)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(236, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Gメールアドレス(xxxxxx@gmail.com)"
        '
        'TB6パスワ
        '
        Me.TB6パスワ.ForeColor = System.Drawing.Color.Black
        Me.TB6パスワ.Location = New System.Drawing.Point(551, 237)
        Me.TB6パスワ.Name = "TB6パスワ"
        Me.TB6パスワ.Size = New System.Drawing.Size(254, 19)
        Me.TB6パスワ.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Location = New System.Drawing.Point(309, 237)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(236, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "パスワード(xxxxxx)"
        '
        'TB7送信先
        '
        Me.TB7送信先.Location = New System.Drawing.Point(551, 283)
        Me.TB7送信先.Name = "TB7送信先"
        Me.TB7送信先.Size = New System.Drawing.Size(254, 19)
        Me.TB7送信先.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Location = New System.Drawing.Point(309, 283)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(236, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "送信先メールアドレス(xxxxxx@xxxxxxx.xxx)"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label14.Font = New System.Drawing.Font("BIZ UDPゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(6, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(514, 28)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Gmail設定"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(729, 610)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(149, 44)
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "閉じる"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("BIZ UDPゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(885, 575)
        Me.TabControl1.TabIndex = 29
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.TB7送信先)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.TB5送信元)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Lステータス)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.TB6パスワ)
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 37)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(877, 534)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "GMAIL設定"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("BIZ UDPゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Magenta
        Me.Label12.Location = New System.Drawing.Point(32, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(456, 12)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "※2022年6月26日現在この機能は使えますが、GMAIL側の変更で使えなくなります"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("BIZ UDPゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Teal
        Me.Label10.Location = New System.Drawing.Point(78, 328)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(172, 19)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Step４　送信テスト"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("BIZ UDPゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Teal
        Me.Label8.Location = New System.Drawing.Point(76, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(214, 19)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Step３　メール設定入力"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("BIZ UDPゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Teal
        Me.Label9.Location = New System.Drawing.Point(78, 157)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(230, 19)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Step２　Gメール側を設定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("BIZ UDPゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Teal
        Me.Label1.Location = New System.Drawing.Point(78, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(322, 19)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Step１　Gメール側の設定方法を見る"
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Location = New System.Drawing.Point(551, 330)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(250, 29)
        Me.Button9.TabIndex = 35
        Me.Button9.Text = "設定更新、メール送信テスト"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Location = New System.Drawing.Point(551, 159)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(250, 29)
        Me.Button8.TabIndex = 29
        Me.Button8.Text = "Gメールの設定を開く"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Controls.Add(Me.Lメール1)
        Me.Panel1.Controls.Add(Me.TB4ユーザー名)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TB3タイムアウト)
        Me.Panel1.Controls.Add(Me.TB1ホスト)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TB2ポート)
        Me.Panel1.Location = New System.Drawing.Point(21, 378)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(825, 131)
        Me.Panel1.TabIndex = 33
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(551, 110)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(254, 31)
        Me.Button10.TabIndex = 36
        Me.Button10.Text = "Gメール側の設定方法を見る"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Lステータス
        '
        Me.Lステータス.AutoSize = True
        Me.Lステータス.Font = New System.Drawing.Font("BIZ UDPゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lステータス.ForeColor = System.Drawing.Color.Teal
        Me.Lステータス.Location = New System.Drawing.Point(17, 50)
        Me.Lステータス.Name = "Lステータス"
        Me.Lステータス.Size = New System.Drawing.Size(651, 19)
        Me.Lステータス.TabIndex = 28
        Me.Lステータス.Text = "Step1～４を順番に実行すれば、Gmail経由でメールが送れるようになります"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 37)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(877, 534)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "爆サイの設定"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label11.Location = New System.Drawing.Point(39, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(563, 95)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "●設定ファイル　TAG.SET　を　CTAG.SET　という名前で保存すると本アプリは　TAG.SETを無視して　CTAG.SET　の設定で動作します" &
    vbCrLf & "●不具合が出た場合、自己解決できる人はがんばってください"
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.Location = New System.Drawing.Point(43, 163)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(218, 82)
        Me.Button6.TabIndex = 67
        Me.Button6.Text = "【上級者向け】" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "設定ファイルを編集する"
        Me.Button6.UseVisualStyleBackColor = True
        '
        '設定ダイアログ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(909, 671)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "設定ダイアログ"
        Me.Text = "設定ダイアログ"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Lメール1 As Label
    Friend WithEvents TB1ホスト As TextBox
    Friend WithEvents TB2ポート As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TB3タイムアウト As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TB4ユーザー名 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TB5送信元 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TB6パスワ As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TB7送信先 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Button6 As Button
    Friend WithEvents Lステータス As Label
    Friend WithEvents Button8 As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
End Class
