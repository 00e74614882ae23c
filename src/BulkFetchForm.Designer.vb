<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 一括取得フォームクラス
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PBプログレス = New System.Windows.Forms.ProgressBar()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Lステータス = New System.Windows.Forms.Label()
        Me.P探す = New System.Windows.Forms.Panel()
        Me.Bダウンボタン = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TBアドレス = New System.Windows.Forms.TextBox()
        Me.TV = New System.Windows.Forms.TreeView()
        Me.CMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.このアドレスから再取得ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.リストから削除ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.リストから削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        Me.P探す.SuspendLayout()
        Me.CMS.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(528, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PBプログレス)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 570)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(528, 121)
        Me.Panel1.TabIndex = 1
        '
        'PBプログレス
        '
        Me.PBプログレス.Dock = System.Windows.Forms.DockStyle.Top
        Me.PBプログレス.Location = New System.Drawing.Point(0, 0)
        Me.PBプログレス.Maximum = 20
        Me.PBプログレス.Name = "PBプログレス"
        Me.PBプログレス.Size = New System.Drawing.Size(528, 26)
        Me.PBプログレス.TabIndex = 2
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(385, 66)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(131, 43)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "閉じる"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Lステータス
        '
        Me.Lステータス.AutoSize = True
        Me.Lステータス.Font = New System.Drawing.Font("BIZ UDPゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lステータス.ForeColor = System.Drawing.Color.Magenta
        Me.Lステータス.Location = New System.Drawing.Point(27, 103)
        Me.Lステータス.Name = "Lステータス"
        Me.Lステータス.Size = New System.Drawing.Size(171, 19)
        Me.Lステータス.TabIndex = 3
        Me.Lステータス.Text = "がんばって探します"
        '
        'P探す
        '
        Me.P探す.Controls.Add(Me.Bダウンボタン)
        Me.P探す.Controls.Add(Me.Lステータス)
        Me.P探す.Controls.Add(Me.Button3)
        Me.P探す.Controls.Add(Me.Label1)
        Me.P探す.Controls.Add(Me.TBアドレス)
        Me.P探す.Dock = System.Windows.Forms.DockStyle.Top
        Me.P探す.Location = New System.Drawing.Point(0, 25)
        Me.P探す.Name = "P探す"
        Me.P探す.Size = New System.Drawing.Size(528, 285)
        Me.P探す.TabIndex = 2
        '
        'Bダウンボタン
        '
        Me.Bダウンボタン.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bダウンボタン.Font = New System.Drawing.Font("BIZ UDPゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Bダウンボタン.ForeColor = System.Drawing.Color.Magenta
        Me.Bダウンボタン.Location = New System.Drawing.Point(286, 163)
        Me.Bダウンボタン.Name = "Bダウンボタン"
        Me.Bダウンボタン.Size = New System.Drawing.Size(215, 68)
        Me.Bダウンボタン.TabIndex = 4
        Me.Bダウンボタン.Text = "検索結果をグループにする"
        Me.Bダウンボタン.UseVisualStyleBackColor = True
        Me.Bダウンボタン.Visible = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(315, 237)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(186, 33)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "中断する"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("BIZ UDPゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(218, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "前スレ、次スレを探します"
        '
        'TBアドレス
        '
        Me.TBアドレス.Location = New System.Drawing.Point(31, 64)
        Me.TBアドレス.Name = "TBアドレス"
        Me.TBアドレス.Size = New System.Drawing.Size(470, 19)
        Me.TBアドレス.TabIndex = 0
        '
        'TV
        '
        Me.TV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TV.Location = New System.Drawing.Point(0, 310)
        Me.TV.Name = "TV"
        Me.TV.Size = New System.Drawing.Size(528, 260)
        Me.TV.TabIndex = 3
        '
        'CMS
        '
        Me.CMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.このアドレスから再取得ToolStripMenuItem, Me.リストから削除ToolStripMenuItem1})
        Me.CMS.Name = "CMS"
        Me.CMS.Size = New System.Drawing.Size(183, 48)
        '
        'このアドレスから再取得ToolStripMenuItem
        '
        Me.このアドレスから再取得ToolStripMenuItem.Name = "このアドレスから再取得ToolStripMenuItem"
        Me.このアドレスから再取得ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.このアドレスから再取得ToolStripMenuItem.Text = "このアドレスから再取得"
        '
        'リストから削除ToolStripMenuItem1
        '
        Me.リストから削除ToolStripMenuItem1.Name = "リストから削除ToolStripMenuItem1"
        Me.リストから削除ToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.リストから削除ToolStripMenuItem1.Text = "リストから削除"
        '
        'リストから削除ToolStripMenuItem
        '
        Me.リストから削除ToolStripMenuItem.Name = "リストから削除ToolStripMenuItem"
        Me.リストから削除ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.リストから削除ToolStripMenuItem.Text = "リストから削除"
        '
        '一括取得フォームクラス
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 691)
        Me.Controls.Add(Me.TV)
        Me.Controls.Add(Me.P探す)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "一括取得フォームクラス"
        Me.Text = "一括取得フォームクラス"
        Me.Panel1.ResumeLayout(False)
        Me.P探す.ResumeLayout(False)
        Me.P探す.PerformLayout()
        Me.CMS.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents P探す As Panel
    Friend WithEvents TBアドレス As TextBox
    Friend WithEvents TV As TreeView
    Friend WithEvents Label1 As Label
    Friend WithEvents PBプログレス As ProgressBar
    Friend WithEvents CMS As ContextMenuStrip
    Friend WithEvents このアドレスから再取得ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents リストから削除ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents リストから削除ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Lステータス As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents Bダウンボタン As Button
End Class
