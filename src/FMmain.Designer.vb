Partial Class FMmain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMmain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Gメール設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.設定初期化ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.全タブをスマホに送るToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.現在のスレッドをスマホに送るToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BTN検索 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton23 = New System.Windows.Forms.ToolStripButton()
        Me.T窓タブ = New System.Windows.Forms.TabControl()
        Me.TP0 = New System.Windows.Forms.TabPage()
        Me.ILアイコン = New System.Windows.Forms.ImageList(Me.components)
        Me.P検索パネル = New System.Windows.Forms.Panel()
        Me.B再検索 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.P検索オプション = New System.Windows.Forms.Panel()
        Me.TBいずれか = New System.Windows.Forms.TextBox()
        Me.TB除外 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TBあんど = New System.Windows.Forms.TextBox()
        Me.Spスプリット1 = New System.Windows.Forms.SplitContainer()
        Me.Spスプリット2 = New System.Windows.Forms.SplitContainer()
        Me.TVメイン = New System.Windows.Forms.TreeView()
        Me.Pスレ検索 = New System.Windows.Forms.Panel()
        Me.TB内ぐぐる = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TCタブ = New System.Windows.Forms.TabControl()
        Me.TPグループ = New System.Windows.Forms.TabPage()
        Me.TVグループ = New System.Windows.Forms.TreeView()
        Me.ToolStrip8 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        Me.TPお気に = New System.Windows.Forms.TabPage()
        Me.TVお気に = New System.Windows.Forms.TreeView()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.TP巡回 = New System.Windows.Forms.TabPage()
        Me.TV巡回 = New System.Windows.Forms.TreeView()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton22 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.TPスレ = New System.Windows.Forms.TabPage()
        Me.TVスレッド = New System.Windows.Forms.TreeView()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.TPウェブ = New System.Windows.Forms.TabPage()
        Me.TVウェブ = New System.Windows.Forms.TreeView()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        Me.PBプログレス = New System.Windows.Forms.ProgressBar()
        Me.CMSツリー = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.スレッドを読込ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.お気に入りに追加ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.巡回リストに追加ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.グループに追加ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.スレッドを削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ダウンロードログを削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSグループ = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.グループを全レス読込ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.グループから検索ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.名前の変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.T窓タブ.SuspendLayout()
        Me.P検索パネル.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.P検索オプション.SuspendLayout()
        CType(Me.Spスプリット1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Spスプリット1.Panel1.SuspendLayout()
        Me.Spスプリット1.Panel2.SuspendLayout()
        Me.Spスプリット1.SuspendLayout()
        CType(Me.Spスプリット2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Spスプリット2.Panel1.SuspendLayout()
        Me.Spスプリット2.Panel2.SuspendLayout()
        Me.Spスプリット2.SuspendLayout()
        Me.Pスレ検索.SuspendLayout()
        Me.TCタブ.SuspendLayout()
        Me.TPグループ.SuspendLayout()
        Me.ToolStrip8.SuspendLayout()
        Me.TPお気に.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.TP巡回.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.TPスレ.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.TPウェブ.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.CMSツリー.SuspendLayout()
        Me.CMSグループ.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripSeparator4, Me.ToolStripButton1, Me.ToolStripSeparator13, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripButton18, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripSeparator1, Me.BTN検索, Me.ToolStripSeparator3, Me.ToolStripButton16, Me.ToolStripButton17, Me.ToolStripSeparator6, Me.ToolStripButton23})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(764, 62)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Gメール設定ToolStripMenuItem, Me.ToolStripSeparator12, Me.設定初期化ToolStripMenuItem})
        Me.ToolStripButton2.Image = My.Resources.Resources._2206設定大1
        Me.ToolStripButton2.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(44, 59)
        Me.ToolStripButton2.Text = "設定"
        Me.ToolStripButton2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Gメール設定ToolStripMenuItem
        '
        Me.Gメール設定ToolStripMenuItem.Name = "Gメール設定ToolStripMenuItem"
        Me.Gメール設定ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.Gメール設定ToolStripMenuItem.Text = "Gメール設定"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(177, 6)
        '
        '設定初期化ToolStripMenuItem
        '
        Me.設定初期化ToolStripMenuItem.Name = "設定初期化ToolStripMenuItem"
        Me.設定初期化ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.設定初期化ToolStripMenuItem.Text = "設定初期化"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 62)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.日本大
        Me.ToolStripButton1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(59, 59)
        Me.ToolStripButton1.Text = "地域選択"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 62)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Image = My.Resources.Resources._2206ダウンロード大
        Me.ToolStripButton8.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(117, 59)
        Me.ToolStripButton8.Text = "ダウンロード全レス表示"
        Me.ToolStripButton8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Image = My.Resources.Resources._ループらせん
        Me.ToolStripButton9.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(93, 59)
        Me.ToolStripButton9.Text = "前スレ次スレ探す"
        Me.ToolStripButton9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.Image = My.Resources.Resources.NEWのアイコン6
        Me.ToolStripButton18.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton18.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(36, 59)
        Me.ToolStripButton18.Text = "巡回"
        Me.ToolStripButton18.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton18.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 62)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.全タブをスマホに送るToolStripMenuItem, Me.ToolStripSeparator11, Me.現在のスレッドをスマホに送るToolStripMenuItem})
        Me.ToolStripButton3.Image = My.Resources.Resources._2206スマホ大
        Me.ToolStripButton3.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(78, 59)
        Me.ToolStripButton3.Text = "スマホに送る"
        Me.ToolStripButton3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = My.Resources.Resources._2206スマートフォン中
        Me.ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(187, 38)
        Me.ToolStripMenuItem2.Text = "スマホに送る"
        '
        '全タブをスマホに送るToolStripMenuItem
        '
        Me.全タブをスマホに送るToolStripMenuItem.Image = My.Resources.Resources._2206スマートフォン中
        Me.全タブをスマホに送るToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.全タブをスマホに送るToolStripMenuItem.Name = "全タブをスマホに送るToolStripMenuItem"
        Me.全タブをスマホに送るToolStripMenuItem.Size = New System.Drawing.Size(187, 38)
        Me.全タブをスマホに送るToolStripMenuItem.Text = "全タブをスマホに送る"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(184, 6)
        '
        '現在のスレッドをスマホに送るToolStripMenuItem
        '
        Me.現在のスレッドをスマホに送るToolStripMenuItem.Image = My.Resources.Resources._2206設定大1
        Me.現在のスレッドをスマホに送るToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.現在のスレッドをスマホに送るToolStripMenuItem.Name = "現在のスレッドをスマホに送るToolStripMenuItem"
        Me.現在のスレッドをスマホに送るToolStripMenuItem.Size = New System.Drawing.Size(187, 38)
        Me.現在のスレッドをスマホに送るToolStripMenuItem.Text = "Gメール設定"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 62)
        '
        'BTN検索
        '
        Me.BTN検索.Image = My.Resources.Resources._2206検索大
        Me.BTN検索.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN検索.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BTN検索.Name = "BTN検索"
        Me.BTN検索.Size = New System.Drawing.Size(53, 59)
        Me.BTN検索.Text = "レス検索"
        Me.BTN検索.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN検索.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 62)
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.Image = My.Resources.Resources._2206ネット
        Me.ToolStripButton16.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton16.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(59, 59)
        Me.ToolStripButton16.Text = "別ブラウザ"
        Me.ToolStripButton16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.Image = My.Resources.Resources.G大
        Me.ToolStripButton17.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(82, 59)
        Me.ToolStripButton17.Text = "タイトルでぐぐる"
        Me.ToolStripButton17.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 62)
        '
        'ToolStripButton23
        '
        Me.ToolStripButton23.Image = My.Resources.Resources.更新ボタン２
        Me.ToolStripButton23.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton23.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton23.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton23.Name = "ToolStripButton23"
        Me.ToolStripButton23.Size = New System.Drawing.Size(59, 59)
        Me.ToolStripButton23.Text = "画面更新"
        Me.ToolStripButton23.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton23.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'T窓タブ
        '
        Me.T窓タブ.Controls.Add(Me.TP0)
        Me.T窓タブ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T窓タブ.ImageList = Me.ILアイコン
        Me.T窓タブ.Location = New System.Drawing.Point(0, 348)
        Me.T窓タブ.Multiline = True
        Me.T窓タブ.Name = "T窓タブ"
        Me.T窓タブ.SelectedIndex = 0
        Me.T窓タブ.Size = New System.Drawing.Size(764, 554)
        Me.T窓タブ.TabIndex = 3
        '
        'TP0
        '
        Me.TP0.Location = New System.Drawing.Point(4, 39)
        Me.TP0.Name = "TP0"
        Me.TP0.Size = New System.Drawing.Size(756, 511)
        Me.TP0.TabIndex = 0
        Me.TP0.ToolTipText = "追加"
        Me.TP0.UseVisualStyleBackColor = True
        '
        'ILアイコン
        '
        Me.ILアイコン.ImageStream = CType(resources.GetObject("ILアイコン.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ILアイコン.TransparentColor = System.Drawing.Color.Transparent
        Me.ILアイコン.Images.SetKeyName(0, "プラスアイコンで.png")
        Me.ILアイコン.Images.SetKeyName(1, "リサイクル矢印1.png")
        Me.ILアイコン.Images.SetKeyName(2, "星アイコン8.png")
        Me.ILアイコン.Images.SetKeyName(3, "calendar_work_date_icon_191604.png")
        Me.ILアイコン.Images.SetKeyName(4, "時間経過のアイコン 2.png")
        Me.ILアイコン.Images.SetKeyName(5, "compose_edit_modify_icon_177767.png")
        Me.ILアイコン.Images.SetKeyName(6, "インターネットのアイコン3.png")
        Me.ILアイコン.Images.SetKeyName(7, "ダウンロ.png")
        Me.ILアイコン.Images.SetKeyName(8, "仲間.png")
        Me.ILアイコン.Images.SetKeyName(9, "フォルダアイコン14.png")
        Me.ILアイコン.Images.SetKeyName(10, "NEWのアイコン　3.png")
        Me.ILアイコン.Images.SetKeyName(11, "NEWのアイコン　6.png")
        Me.ILアイコン.Images.SetKeyName(12, "NEWのアイコン2.png")
        '
        'P検索パネル
        '
        Me.P検索パネル.Controls.Add(Me.B再検索)
        Me.P検索パネル.Controls.Add(Me.Button4)
        Me.P検索パネル.Controls.Add(Me.Button3)
        Me.P検索パネル.Controls.Add(Me.ToolStrip2)
        Me.P検索パネル.Controls.Add(Me.P検索オプション)
        Me.P検索パネル.Controls.Add(Me.Button1)
        Me.P検索パネル.Controls.Add(Me.Label4)
        Me.P検索パネル.Controls.Add(Me.Label1)
        Me.P検索パネル.Controls.Add(Me.TBあんど)
        Me.P検索パネル.Dock = System.Windows.Forms.DockStyle.Top
        Me.P検索パネル.Location = New System.Drawing.Point(0, 95)
        Me.P検索パネル.Name = "P検索パネル"
        Me.P検索パネル.Size = New System.Drawing.Size(764, 253)
        Me.P検索パネル.TabIndex = 4
        Me.P検索パネル.Visible = False
        '
        'B再検索
        '
        Me.B再検索.BackColor = System.Drawing.Color.WhiteSmoke
        Me.B再検索.Enabled = False
        Me.B再検索.Image = My.Resources.Resources._2206更新大
        Me.B再検索.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B再検索.Location = New System.Drawing.Point(449, 148)
        Me.B再検索.Name = "B再検索"
        Me.B再検索.Size = New System.Drawing.Size(126, 99)
        Me.B再検索.TabIndex = 16
        Me.B再検索.Text = "再検索"
        Me.B再検索.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.B再検索.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button4.Image = My.Resources.Resources.フォルダアイコン14
        Me.Button4.Location = New System.Drawing.Point(296, 185)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(126, 62)
        Me.Button4.TabIndex = 15
        Me.Button4.Text = "グループから検索"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button3.Image = My.Resources.Resources._2206ダウンロード
        Me.Button3.Location = New System.Drawing.Point(164, 185)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(126, 62)
        Me.Button3.TabIndex = 14
        Me.Button3.Text = "ダウンロードから検索"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.Gray
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton5, Me.ToolStripLabel1})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(764, 33)
        Me.ToolStrip2.TabIndex = 13
        Me.ToolStrip2.Text = "閉じる"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = My.Resources.Resources._2206バツ4
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 30)
        Me.ToolStripButton5.Text = "ToolStripButton5"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Yu Gothic UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(86, 30)
        Me.ToolStripLabel1.Text = "レス検索"
        '
        'P検索オプション
        '
        Me.P検索オプション.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.P検索オプション.Controls.Add(Me.TBいずれか)
        Me.P検索オプション.Controls.Add(Me.TB除外)
        Me.P検索オプション.Controls.Add(Me.Label2)
        Me.P検索オプション.Controls.Add(Me.Label3)
        Me.P検索オプション.Location = New System.Drawing.Point(14, 107)
        Me.P検索オプション.Name = "P検索オプション"
        Me.P検索オプション.Size = New System.Drawing.Size(408, 72)
        Me.P検索オプション.TabIndex = 12
        '
        'TBいずれか
        '
        Me.TBいずれか.Location = New System.Drawing.Point(120, 16)
        Me.TBいずれか.Name = "TBいずれか"
        Me.TBいずれか.Size = New System.Drawing.Size(280, 19)
        Me.TBいずれか.TabIndex = 1
        '
        'TB除外
        '
        Me.TB除外.Location = New System.Drawing.Point(120, 41)
        Me.TB除外.Name = "TB除外"
        Me.TB除外.Size = New System.Drawing.Size(280, 19)
        Me.TB除外.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "どれか含む単語"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "除外する単語"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.Image = My.Resources.Resources._2206検索大
        Me.Button1.Location = New System.Drawing.Point(449, 42)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(126, 97)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "検索実行"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(132, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(194, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "※複数の検索ワードはスペースで区切る"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(57, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "検索ワード"
        '
        'TBあんど
        '
        Me.TBあんど.Location = New System.Drawing.Point(134, 68)
        Me.TBあんど.Name = "TBあんど"
        Me.TBあんど.Size = New System.Drawing.Size(280, 19)
        Me.TBあんど.TabIndex = 0
        '
        'Spスプリット1
        '
        Me.Spスプリット1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Spスプリット1.Location = New System.Drawing.Point(0, 0)
        Me.Spスプリット1.Name = "Spスプリット1"
        '
        'Spスプリット1.Panel1
        '
        Me.Spスプリット1.Panel1.Controls.Add(Me.Spスプリット2)
        '
        'Spスプリット1.Panel2
        '
        Me.Spスプリット1.Panel2.Controls.Add(Me.T窓タブ)
        Me.Spスプリット1.Panel2.Controls.Add(Me.P検索パネル)
        Me.Spスプリット1.Panel2.Controls.Add(Me.PBプログレス)
        Me.Spスプリット1.Panel2.Controls.Add(Me.ToolStrip1)
        Me.Spスプリット1.Size = New System.Drawing.Size(1084, 902)
        Me.Spスプリット1.SplitterDistance = 316
        Me.Spスプリット1.TabIndex = 5
        '
        'Spスプリット2
        '
        Me.Spスプリット2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Spスプリット2.Location = New System.Drawing.Point(0, 0)
        Me.Spスプリット2.Name = "Spスプリット2"
        Me.Spスプリット2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'Spスプリット2.Panel1
        '
        Me.Spスプリット2.Panel1.Controls.Add(Me.TVメイン)
        Me.Spスプリット2.Panel1.Controls.Add(Me.Pスレ検索)
        '
        'Spスプリット2.Panel2
        '
        Me.Spスプリット2.Panel2.Controls.Add(Me.TCタブ)
        Me.Spスプリット2.Size = New System.Drawing.Size(316, 902)
        Me.Spスプリット2.SplitterDistance = 216
        Me.Spスプリット2.TabIndex = 3
        '
        'TVメイン
        '
        Me.TVメイン.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVメイン.Location = New System.Drawing.Point(0, 71)
        Me.TVメイン.Name = "TVメイン"
        Me.TVメイン.Size = New System.Drawing.Size(316, 145)
        Me.TVメイン.TabIndex = 3
        '
        'Pスレ検索
        '
        Me.Pスレ検索.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pスレ検索.Controls.Add(Me.TB内ぐぐる)
        Me.Pスレ検索.Controls.Add(Me.Button2)
        Me.Pスレ検索.Controls.Add(Me.Label5)
        Me.Pスレ検索.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pスレ検索.Location = New System.Drawing.Point(0, 0)
        Me.Pスレ検索.Name = "Pスレ検索"
        Me.Pスレ検索.Size = New System.Drawing.Size(316, 71)
        Me.Pスレ検索.TabIndex = 14
        '
        'TB内ぐぐる
        '
        Me.TB内ぐぐる.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TB内ぐぐる.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TB内ぐぐる.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TB内ぐぐる.Location = New System.Drawing.Point(0, 21)
        Me.TB内ぐぐる.Multiline = True
        Me.TB内ぐぐる.Name = "TB内ぐぐる"
        Me.TB内ぐぐる.Size = New System.Drawing.Size(201, 48)
        Me.TB内ぐぐる.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button2.Image = My.Resources.Resources.G小
        Me.Button2.Location = New System.Drawing.Point(201, 21)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(113, 48)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "スレッド" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "検索"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(314, 21)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "スレッド検索"
        '
        'TCタブ
        '
        Me.TCタブ.Controls.Add(Me.TPグループ)
        Me.TCタブ.Controls.Add(Me.TPお気に)
        Me.TCタブ.Controls.Add(Me.TP巡回)
        Me.TCタブ.Controls.Add(Me.TPスレ)
        Me.TCタブ.Controls.Add(Me.TPウェブ)
        Me.TCタブ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TCタブ.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TCタブ.ImageList = Me.ILアイコン
        Me.TCタブ.ItemSize = New System.Drawing.Size(40, 40)
        Me.TCタブ.Location = New System.Drawing.Point(0, 0)
        Me.TCタブ.Name = "TCタブ"
        Me.TCタブ.SelectedIndex = 0
        Me.TCタブ.ShowToolTips = True
        Me.TCタブ.Size = New System.Drawing.Size(316, 682)
        Me.TCタブ.TabIndex = 2
        '
        'TPグループ
        '
        Me.TPグループ.Controls.Add(Me.TVグループ)
        Me.TPグループ.Controls.Add(Me.ToolStrip8)
        Me.TPグループ.ImageIndex = 9
        Me.TPグループ.Location = New System.Drawing.Point(4, 44)
        Me.TPグループ.Name = "TPグループ"
        Me.TPグループ.Size = New System.Drawing.Size(308, 634)
        Me.TPグループ.TabIndex = 4
        Me.TPグループ.UseVisualStyleBackColor = True
        '
        'TVグループ
        '
        Me.TVグループ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVグループ.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TVグループ.Location = New System.Drawing.Point(0, 39)
        Me.TVグループ.Name = "TVグループ"
        Me.TVグループ.Size = New System.Drawing.Size(308, 595)
        Me.TVグループ.TabIndex = 4
        '
        'ToolStrip8
        '
        Me.ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton20})
        Me.ToolStrip8.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Size = New System.Drawing.Size(308, 39)
        Me.ToolStrip8.TabIndex = 5
        Me.ToolStrip8.Text = "ToolStrip8"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.Image = My.Resources.Resources.フォルダアイコン12__2_
        Me.ToolStripButton20.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(115, 36)
        Me.ToolStripButton20.Text = "新グループ作成"
        '
        'TPお気に
        '
        Me.TPお気に.Controls.Add(Me.TVお気に)
        Me.TPお気に.Controls.Add(Me.ToolStrip5)
        Me.TPお気に.ImageIndex = 2
        Me.TPお気に.Location = New System.Drawing.Point(4, 44)
        Me.TPお気に.Name = "TPお気に"
        Me.TPお気に.Size = New System.Drawing.Size(308, 634)
        Me.TPお気に.TabIndex = 2
        Me.TPお気に.UseVisualStyleBackColor = True
        '
        'TVお気に
        '
        Me.TVお気に.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVお気に.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TVお気に.Location = New System.Drawing.Point(0, 54)
        Me.TVお気に.Name = "TVお気に"
        Me.TVお気に.Size = New System.Drawing.Size(308, 580)
        Me.TVお気に.TabIndex = 3
        '
        'ToolStrip5
        '
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton12})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(308, 54)
        Me.ToolStrip5.TabIndex = 0
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton12.Image = My.Resources.Resources._2206プラス大
        Me.ToolStripButton12.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(66, 51)
        Me.ToolStripButton12.Text = "お気に追加"
        Me.ToolStripButton12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TP巡回
        '
        Me.TP巡回.Controls.Add(Me.TV巡回)
        Me.TP巡回.Controls.Add(Me.ToolStrip6)
        Me.TP巡回.ImageIndex = 11
        Me.TP巡回.Location = New System.Drawing.Point(4, 44)
        Me.TP巡回.Name = "TP巡回"
        Me.TP巡回.Size = New System.Drawing.Size(308, 634)
        Me.TP巡回.TabIndex = 3
        Me.TP巡回.UseVisualStyleBackColor = True
        '
        'TV巡回
        '
        Me.TV巡回.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TV巡回.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TV巡回.Location = New System.Drawing.Point(0, 54)
        Me.TV巡回.Name = "TV巡回"
        Me.TV巡回.Size = New System.Drawing.Size(308, 580)
        Me.TV巡回.TabIndex = 3
        '
        'ToolStrip6
        '
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton22, Me.ToolStripButton13})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(308, 54)
        Me.ToolStrip6.TabIndex = 0
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'ToolStripButton22
        '
        Me.ToolStripButton22.Image = My.Resources.Resources.NEWのアイコン6
        Me.ToolStripButton22.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton22.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton22.Name = "ToolStripButton22"
        Me.ToolStripButton22.Size = New System.Drawing.Size(59, 51)
        Me.ToolStripButton22.Text = "巡回実行"
        Me.ToolStripButton22.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton22.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton13.Image = My.Resources.Resources._2206プラス大
        Me.ToolStripButton13.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton13.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(68, 51)
        Me.ToolStripButton13.Text = "巡回に追加"
        Me.ToolStripButton13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TPスレ
        '
        Me.TPスレ.Controls.Add(Me.TVスレッド)
        Me.TPスレ.Controls.Add(Me.ToolStrip4)
        Me.TPスレ.ImageIndex = 7
        Me.TPスレ.Location = New System.Drawing.Point(4, 44)
        Me.TPスレ.Name = "TPスレ"
        Me.TPスレ.Padding = New System.Windows.Forms.Padding(3)
        Me.TPスレ.Size = New System.Drawing.Size(308, 634)
        Me.TPスレ.TabIndex = 1
        Me.TPスレ.UseVisualStyleBackColor = True
        '
        'TVスレッド
        '
        Me.TVスレッド.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVスレッド.Location = New System.Drawing.Point(3, 42)
        Me.TVスレッド.Name = "TVスレッド"
        Me.TVスレッド.Size = New System.Drawing.Size(302, 589)
        Me.TVスレッド.TabIndex = 3
        '
        'ToolStrip4
        '
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton14, Me.ToolStripButton11})
        Me.ToolStrip4.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(302, 39)
        Me.ToolStrip4.TabIndex = 0
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton14.Image = My.Resources.Resources._2206ゴミ箱小
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(55, 36)
        Me.ToolStripButton14.Text = "ログクリア"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.Image = My.Resources.Resources.フォルダアイコン12__2_
        Me.ToolStripButton11.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(115, 36)
        Me.ToolStripButton11.Text = "新グループ追加"
        '
        'TPウェブ
        '
        Me.TPウェブ.Controls.Add(Me.TVウェブ)
        Me.TPウェブ.Controls.Add(Me.ToolStrip3)
        Me.TPウェブ.ImageIndex = 4
        Me.TPウェブ.Location = New System.Drawing.Point(4, 44)
        Me.TPウェブ.Name = "TPウェブ"
        Me.TPウェブ.Padding = New System.Windows.Forms.Padding(3)
        Me.TPウェブ.Size = New System.Drawing.Size(308, 634)
        Me.TPウェブ.TabIndex = 0
        Me.TPウェブ.UseVisualStyleBackColor = True
        '
        'TVウェブ
        '
        Me.TVウェブ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVウェブ.Location = New System.Drawing.Point(3, 42)
        Me.TVウェブ.Name = "TVウェブ"
        Me.TVウェブ.Size = New System.Drawing.Size(302, 589)
        Me.TVウェブ.TabIndex = 2
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton21})
        Me.ToolStrip3.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(302, 39)
        Me.ToolStrip3.TabIndex = 1
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(61, 36)
        Me.ToolStripButton7.Text = "履歴クリア"
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.Image = My.Resources.Resources.フォルダアイコン12__2_
        Me.ToolStripButton21.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.Size = New System.Drawing.Size(115, 36)
        Me.ToolStripButton21.Text = "新グループ作成"
        '
        'PBプログレス
        '
        Me.PBプログレス.BackColor = System.Drawing.Color.White
        Me.PBプログレス.Dock = System.Windows.Forms.DockStyle.Top
        Me.PBプログレス.ForeColor = System.Drawing.Color.Gray
        Me.PBプログレス.Location = New System.Drawing.Point(0, 62)
        Me.PBプログレス.Maximum = 21
        Me.PBプログレス.Name = "PBプログレス"
        Me.PBプログレス.Size = New System.Drawing.Size(764, 33)
        Me.PBプログレス.TabIndex = 14
        Me.PBプログレス.Visible = False
        '
        'CMSツリー
        '
        Me.CMSツリー.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.スレッドを読込ToolStripMenuItem, Me.ToolStripSeparator7, Me.お気に入りに追加ToolStripMenuItem, Me.巡回リストに追加ToolStripMenuItem, Me.グループに追加ToolStripMenuItem, Me.ToolStripSeparator5, Me.スレッドを削除ToolStripMenuItem, Me.ダウンロードログを削除ToolStripMenuItem})
        Me.CMSツリー.Name = "CMSツリー"
        Me.CMSツリー.Size = New System.Drawing.Size(194, 244)
        '
        'スレッドを読込ToolStripMenuItem
        '
        Me.スレッドを読込ToolStripMenuItem.Image = My.Resources.Resources._2206ネット
        Me.スレッドを読込ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.スレッドを読込ToolStripMenuItem.Name = "スレッドを読込ToolStripMenuItem"
        Me.スレッドを読込ToolStripMenuItem.Size = New System.Drawing.Size(193, 38)
        Me.スレッドを読込ToolStripMenuItem.Text = "ウェブで読み込み"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(190, 6)
        '
        'お気に入りに追加ToolStripMenuItem
        '
        Me.お気に入りに追加ToolStripMenuItem.Image = My.Resources.Resources._2206星白大
        Me.お気に入りに追加ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.お気に入りに追加ToolStripMenuItem.Name = "お気に入りに追加ToolStripMenuItem"
        Me.お気に入りに追加ToolStripMenuItem.Size = New System.Drawing.Size(193, 38)
        Me.お気に入りに追加ToolStripMenuItem.Text = "お気に入りに追加"
        '
        '巡回リストに追加ToolStripMenuItem
        '
        Me.巡回リストに追加ToolStripMenuItem.Image = My.Resources.Resources.NEWのアイコン6
        Me.巡回リストに追加ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.巡回リストに追加ToolStripMenuItem.Name = "巡回リストに追加ToolStripMenuItem"
        Me.巡回リストに追加ToolStripMenuItem.Size = New System.Drawing.Size(193, 38)
        Me.巡回リストに追加ToolStripMenuItem.Text = "巡回に追加"
        '
        'グループに追加ToolStripMenuItem
        '
        Me.グループに追加ToolStripMenuItem.Image = My.Resources.Resources.フォルダアイコン12__2_
        Me.グループに追加ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.グループに追加ToolStripMenuItem.Name = "グループに追加ToolStripMenuItem"
        Me.グループに追加ToolStripMenuItem.Size = New System.Drawing.Size(193, 38)
        Me.グループに追加ToolStripMenuItem.Text = "グループに追加"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(190, 6)
        '
        'スレッドを削除ToolStripMenuItem
        '
        Me.スレッドを削除ToolStripMenuItem.Image = My.Resources.Resources._2206ゴミ箱大
        Me.スレッドを削除ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.スレッドを削除ToolStripMenuItem.Name = "スレッドを削除ToolStripMenuItem"
        Me.スレッドを削除ToolStripMenuItem.Size = New System.Drawing.Size(193, 38)
        Me.スレッドを削除ToolStripMenuItem.Text = "リストから除外"
        '
        'ダウンロードログを削除ToolStripMenuItem
        '
        Me.ダウンロードログを削除ToolStripMenuItem.Image = My.Resources.Resources._2206ゴミ箱大
        Me.ダウンロードログを削除ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ダウンロードログを削除ToolStripMenuItem.Name = "ダウンロードログを削除ToolStripMenuItem"
        Me.ダウンロードログを削除ToolStripMenuItem.Size = New System.Drawing.Size(193, 38)
        Me.ダウンロードログを削除ToolStripMenuItem.Text = "ダウンロードログを削除"
        '
        'CMSグループ
        '
        Me.CMSグループ.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.CMSグループ.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.グループを全レス読込ToolStripMenuItem, Me.ToolStripSeparator9, Me.グループから検索ToolStripMenuItem, Me.名前の変更ToolStripMenuItem, Me.ToolStripSeparator8, Me.ToolStripMenuItem1})
        Me.CMSグループ.Name = "CMSグループ"
        Me.CMSグループ.Size = New System.Drawing.Size(218, 168)
        '
        'グループを全レス読込ToolStripMenuItem
        '
        Me.グループを全レス読込ToolStripMenuItem.Image = My.Resources.Resources._2206ダウンロード
        Me.グループを全レス読込ToolStripMenuItem.Name = "グループを全レス読込ToolStripMenuItem"
        Me.グループを全レス読込ToolStripMenuItem.Size = New System.Drawing.Size(217, 38)
        Me.グループを全レス読込ToolStripMenuItem.Text = "グループを全レスダウンロード"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(214, 6)
        '
        'グループから検索ToolStripMenuItem
        '
        Me.グループから検索ToolStripMenuItem.Image = My.Resources.Resources._2206検索大
        Me.グループから検索ToolStripMenuItem.Name = "グループから検索ToolStripMenuItem"
        Me.グループから検索ToolStripMenuItem.Size = New System.Drawing.Size(217, 38)
        Me.グループから検索ToolStripMenuItem.Text = "グループからレス検索"
        '
        '名前の変更ToolStripMenuItem
        '
        Me.名前の変更ToolStripMenuItem.Name = "名前の変更ToolStripMenuItem"
        Me.名前の変更ToolStripMenuItem.Size = New System.Drawing.Size(217, 38)
        Me.名前の変更ToolStripMenuItem.Text = "グループ名の変更"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(214, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = My.Resources.Resources._2206ゴミ箱大
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(217, 38)
        Me.ToolStripMenuItem1.Text = "グループ削除"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "バツ１.bmp")
        Me.ImageList1.Images.SetKeyName(1, "プラスアイコンで.png")
        '
        'FMmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 902)
        Me.Controls.Add(Me.Spスプリット1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FMmain"
        Me.Text = "爆ブラ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.T窓タブ.ResumeLayout(False)
        Me.P検索パネル.ResumeLayout(False)
        Me.P検索パネル.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.P検索オプション.ResumeLayout(False)
        Me.P検索オプション.PerformLayout()
        Me.Spスプリット1.Panel1.ResumeLayout(False)
        Me.Spスプリット1.Panel2.ResumeLayout(False)
        Me.Spスプリット1.Panel2.PerformLayout()
        CType(Me.Spスプリット1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Spスプリット1.ResumeLayout(False)
        Me.Spスプリット2.Panel1.ResumeLayout(False)
        Me.Spスプリット2.Panel2.ResumeLayout(False)
        CType(Me.Spスプリット2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Spスプリット2.ResumeLayout(False)
        Me.Pスレ検索.ResumeLayout(False)
        Me.Pスレ検索.PerformLayout()
        Me.TCタブ.ResumeLayout(False)
        Me.TPグループ.ResumeLayout(False)
        Me.TPグループ.PerformLayout()
        Me.ToolStrip8.ResumeLayout(False)
        Me.ToolStrip8.PerformLayout()
        Me.TPお気に.ResumeLayout(False)
        Me.TPお気に.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.TP巡回.ResumeLayout(False)
        Me.TP巡回.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.TPスレ.ResumeLayout(False)
        Me.TPスレ.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.TPウェブ.ResumeLayout(False)
        Me.TPウェブ.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.CMSツリー.ResumeLayout(False)
        Me.CMSグループ.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
