<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ダウンロードダイアログ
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Lステータス = New System.Windows.Forms.Label()
        Me.LV = New System.Windows.Forms.ListView()
        Me.PBプログレス = New System.Windows.Forms.ProgressBar()
        Me.PBプログレス親 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("メイリオ", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(598, 156)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(177, 69)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "閉じる"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("メイリオ", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(598, 64)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(177, 86)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "もう一回"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Lステータス)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 571)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 250)
        Me.Panel1.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Font = New System.Drawing.Font("メイリオ", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(401, 64)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(177, 86)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "中断"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Lステータス
        '
        Me.Lステータス.AutoSize = True
        Me.Lステータス.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lステータス.ForeColor = System.Drawing.Color.Magenta
        Me.Lステータス.Location = New System.Drawing.Point(22, 20)
        Me.Lステータス.Name = "Lステータス"
        Me.Lステータス.Size = New System.Drawing.Size(211, 24)
        Me.Lステータス.TabIndex = 2
        Me.Lステータス.Text = "ダウンロードしています"
        '
        'LV
        '
        Me.LV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LV.HideSelection = False
        Me.LV.Location = New System.Drawing.Point(0, 38)
        Me.LV.Name = "LV"
        Me.LV.Size = New System.Drawing.Size(800, 439)
        Me.LV.TabIndex = 3
        Me.LV.UseCompatibleStateImageBehavior = False
        '
        'PBプログレス
        '
        Me.PBプログレス.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBプログレス.Location = New System.Drawing.Point(0, 524)
        Me.PBプログレス.Name = "PBプログレス"
        Me.PBプログレス.Size = New System.Drawing.Size(800, 47)
        Me.PBプログレス.TabIndex = 4
        '
        'PBプログレス親
        '
        Me.PBプログレス親.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBプログレス親.Location = New System.Drawing.Point(0, 477)
        Me.PBプログレス親.Name = "PBプログレス親"
        Me.PBプログレス親.Size = New System.Drawing.Size(800, 47)
        Me.PBプログレス親.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(800, 38)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "爆サイ様に迷惑にならないよう、超低速です。寝る前がおすすめです。"
        '
        'ダウンロードダイアログ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 821)
        Me.Controls.Add(Me.LV)
        Me.Controls.Add(Me.PBプログレス親)
        Me.Controls.Add(Me.PBプログレス)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ダウンロードダイアログ"
        Me.Text = "ダウンロードダイアログ"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button3 As Button
    Friend WithEvents Lステータス As Label
    Friend WithEvents LV As ListView
    Friend WithEvents PBプログレス As ProgressBar
    Friend WithEvents PBプログレス親 As ProgressBar
    Friend WithEvents Label1 As Label
End Class
