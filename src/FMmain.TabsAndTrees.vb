' Runs the main window's tabbed browser and its side tree views. The constructor makes sure the
' documents folder exists, stops the app if the WebView2 runtime is missing, loads settings into
' 俺の設定 and builds the trees; Shown then opens the first browser tab. Each browser tab pairs a
' TabPage with a Wブラウザコントロール through one millisecond ID, held as the tab's ToolTipText and the
' control's 識別ID, and 窓リスト keeps the controls in step with the tabs. Browser events write into
' 俺の設定 and call 画面更新コントロール, which rebuilds every tree from the settings. Tree clicks store the
' clicked page or group in shared fields that the context-menu commands read later.
Imports System.IO
Imports Microsoft.Win32

Partial Public Class FMmain
    Inherits System.Windows.Forms.Form

    Private Sub CheckWebView2Runtime()
        ' Installation is judged from the EdgeUpdate client key under WOW6432Node: a missing key,
        ' or a key without a "pv" value, counts as not installed.
        Using rk As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\WOW6432Node\Microsoft\EdgeUpdate\Clients\{F3017226-FE2A-4295-8BDF-00C3A9A7E4C5}")
            If rk Is Nothing OrElse rk.GetValue("pv") Is Nothing Then
                Beep()
                MsgBox("アプリの起動に必要なWebview2ランタイムがインストールされていません" & vbCrLf & "Webview2のランタイムをインストールしてください")
                MsgBox("Webview2とは？" & vbCrLf & vbCrLf & "マイクロソフトが公開している安全にWEBを表示するプログラムです" & vbCrLf & "Windows11からは最初からインストールされています")
                Dim ことば As String = "webview2　ランタイム　インストール"
                ' Opens the address made by appending the URL-encoded search phrase to
                ' 共通.モジュタグ.アド16ぐぐる, then End stops the whole process, so construction never
                ' finishes.
                Process.Start(共通.モジュタグ.アド16ぐぐる & System.Web.HttpUtility.UrlEncode(ことば))
                End
            Else
                ' The "pv" value is shown in the title bar after the app name.
                Me.Text = "alraro　with　webview2" & rk.GetValue("pv").ToString
            End If
        End Using
    End Sub

    Public 俺の設定 As New 爆設定クラス

    Public Sub New()
        ' The folder is created before anything else so that the settings load further down has a
        ' place to read from and save to.
        Dim フォルダset As String = 宣言.パス_フォルダ_マイドキュ内_実行ファイル保存先()
        If 標準.判定_フォルダは存在します(フォルダset) Then
        Else
            IO.Directory.CreateDirectory(フォルダset)
        End If

        InitializeComponent()

        ' Runs after InitializeComponent because the success branch writes Me.Text, and before the
        ' settings load so nothing is read when the app is about to exit.
        CheckWebView2Runtime()

        コマンドタグファイル読込()
        ファイルコマンド_読込_爆設定開く()

        俺の設定.ヌル回避()
        ' Index 0 is already the control's default, so only a saved index above 0 needs to be
        ' applied.
        If 俺の設定.表示中のツリー > 0 Then
            TCタブ.SelectedIndex = 俺の設定.表示中のツリー
        End If
        画面更新コントロール()
        TVお気に.HotTracking = True
        TVウェブ.HotTracking = True
        TVスレッド.HotTracking = True
        TVメイン.HotTracking = True
        TV巡回.HotTracking = True
    End Sub

    ''' <summary>
    ''' Holds one entry per open browser tab; entries are found and removed by matching 識別ID against
    ''' the tab's ToolTipText.
    ''' </summary>
    Public 窓リスト As New List(Of Wブラウザコントロール)

#Region "タブ制御画面"

    ''' <summary>
    ''' The first browser tab is added only once the form is on screen, not in the constructor.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        デフォルト窓追加()
        起動時のレス数更新()
    End Sub
    ''' <summary>
    ''' Load runs after the constructor, so this 60x18 size replaces any size that the constructor's
    ''' 画面更新コントロール set, until the next rebuild calls 画面更新リサイズ.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        'タブの幅を文字に合わせないように
        Me.T窓タブ.SizeMode = Windows.Forms.TabSizeMode.Fixed
        '手動でアイテムサイズ指定
        Me.T窓タブ.ItemSize = New System.Drawing.Size(60, 18)
        'ユーザー描画に設定
        Me.T窓タブ.DrawMode = Windows.Forms.TabDrawMode.OwnerDrawFixed
    End Sub

    ''' <summary>
    ''' Owner-draws each tab: a white background for the selected tab and pale turquoise for the
    ''' others, the title left-aligned and vertically centred, then either the add icon or a close
    ''' mark.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles T窓タブ.DrawItem
        Dim tabControl1 As System.Windows.Forms.TabControl = DirectCast(sender, System.Windows.Forms.TabControl)
        'バツ表示
        'タブのページ、実際にタブに表示される名前、Text.の領域などの情報を取得する
        Dim stringText As String = tabControl1.TabPages(e.Index).Text
        Dim rect As Rectangle = e.Bounds

        Dim rectRight As Integer = rect.Right
        Dim rectTop As Integer = rect.Top
        Dim rectLeft As Integer = rect.Left
        Dim rectBottom As Integer = rect.Bottom

        '描画するブラシを決定する
        Dim foreBrush As Brush
        Dim backBrush As Brush
        ' DrawItemState is a flag set, so the Selected bit is masked out before it is compared.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            'フォーカスがあるとき
            foreBrush = Brushes.Black
            backBrush = Brushes.White
        Else
            'フォーカスがないとき
            foreBrush = Brushes.Gray
            backBrush = Brushes.PaleTurquoise
        End If
        '背景を描りつぶす
        Dim 文字書式 As New System.Drawing.StringFormat()
        文字書式.Alignment = StringAlignment.Near '文字の配置を設定する（横方向）
        文字書式.LineAlignment = StringAlignment.Center '縦方向中央指定
        e.Graphics.FillRectangle(backBrush, e.Bounds)
        'TabPageに表示する文字列を描画する
        e.Graphics.DrawString(stringText, e.Font, foreBrush, e.Bounds, 文字書式)
        '閉じるボタンの描画
        Dim index As Integer = e.Index
        Dim タブ As TabPage = Me.T窓タブ.TabPages(index)
        ' The add tab gets an icon instead of a close mark. The draw point sits 16 px left of and
        ' above the tab's centre; for a tab spanning x 0–60 and y 0–18 that gives (14, -7).
        If タブ.ToolTipText = "追加" Then
            Dim 描画位置 As Point = New Point(CInt((rectLeft + rectRight) / 2 - 16),
                                           CInt((rectTop + rectBottom) / 2 - 16))
            ILアイコン.Draw(e.Graphics, 描画位置, 0)
        Else
            ' Only the selected tab shows a close mark: a 16 px square against the right edge,
            ' with its top 16 px above the tab's vertical middle.
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                Dim バツ範囲 As System.Drawing.Rectangle = New System.Drawing.Rectangle(rectRight - 16, CInt((rectTop + rectBottom) / 2 - 16), 16, 16) '閉じるボタンの範囲
                ImageList1.Draw(e.Graphics, バツ範囲.Location, 0)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Removes every 窓リスト entry whose ID matches the tab's ToolTipText, then removes and disposes
    ''' the tab page itself.
    ''' </summary>
    Public Sub タブ閉じる(ByVal 引インデックス As Integer)
        Dim タブ As TabPage = Me.T窓タブ.TabPages.Item(引インデックス)
        Dim アイディー As String = タブ.ToolTipText
        ' Iterating backwards lets RemoveAt run inside the loop without shifting entries that have
        ' not been visited yet.
        For I As Integer = 窓リスト.Count - 1 To 0 Step -1
            Dim W1 As Wブラウザコントロール = 窓リスト.Item(I)
            If W1.識別ID = アイディー Then 窓リスト.RemoveAt(I)
        Next
        Me.T窓タブ.TabPages.Remove(タブ)
        タブ.Dispose()
    End Sub

    ''' <summary>
    ''' Set when a close click removes a tab and cleared on the next mouse move. While it is set,
    ''' T窓タブ_MouseDown does not open a default window, even though the add tab may have become the
    ''' selected one.
    ''' </summary>
    Dim 閉じた直後 As Boolean = False
    ''' <summary>
    ''' True while the pointer hovers over the currently selected tab; a close click is tested only
    ''' in that state.
    ''' </summary>
    Dim 判定選択タブ移動中 As Boolean = False

    Private Sub TabControl1_MouseDown(sender As Object, e As MouseEventArgs) Handles T窓タブ.MouseDown
        ' A click closes a tab only if a mouse move has first reported the pointer over the
        ' selected tab, and only if the click lands on the selected tab, which is the only tab
        ' that draws a close mark.
        If 判定選択タブ移動中 Then
            Dim インデックス As Integer = タブクリックされたインデックス(Me.T窓タブ, e.Location) 'タブマウスダウン時にその場所のインデックスを取得
            Dim page As TabPage = Me.T窓タブ.TabPages(インデックス)
            If page.ToolTipText <> "追加" Then
                If インデックス = Me.T窓タブ.SelectedIndex Then
                    If 判定バツをクリックしました(Me.T窓タブ, e.Location) Then
                        閉じた直後 = True
                        タブ閉じる(インデックス)
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub TabControl1_MouseMove(sender As Object, e As MouseEventArgs) Handles T窓タブ.MouseMove
        閉じた直後 = False
        Dim インデックス As Integer = タブクリックされたインデックス(Me.T窓タブ, e.Location) 'タブマウスダウン時にその場所のインデックスを取得
        If インデックス = Me.T窓タブ.SelectedIndex Then
            判定選択タブ移動中 = True
        Else
            判定選択タブ移動中 = False
        End If
    End Sub

    ''' <summary>
    ''' Finds the first tab whose rectangle contains the point and reports whether the point lies
    ''' strictly inside the 32x32 area at that tab's top-right corner; any other point returns
    ''' False.
    ''' </summary>
    Private Function 判定バツをクリックしました(対象タブ As TabControl, 位置 As Point) As Boolean
        ' e.X e.Y が取得出来るのでこれでバツの領域にいるかを直接判定
        'タブのページ数分繰り返す、繰り返し処理の中では各タブのバツの座標位置を検討する
        'バツ判定
        For I As Integer = 0 To 対象タブ.TabPages.Count - 1
            If 対象タブ.GetTabRect(I).Contains(位置) Then
                Dim 範囲 As Rectangle = 対象タブ.GetTabRect(I)
                Dim rectRight As Integer = 範囲.Right
                Dim rectTop As Integer = 範囲.Top
                ' For a tab whose Right is 200 and Top is 0, the point (180, 10) passes both tests
                ' and (160, 10) fails. The accepted area is larger than the 16 px mark that is
                ' drawn.
                If rectRight - 32 < 位置.X And 位置.X < rectRight Then
                    If rectTop < 位置.Y And 位置.Y < rectTop + 32 Then
                        Return True
                    End If
                End If
                Return False
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the index of the first tab rectangle that contains the point, or -1 when the point
    ''' lies on no tab.
    ''' </summary>
    Private Function タブクリックされたインデックス(対象タブ As TabControl, 位置 As Point) As Integer
        For I As Integer = 0 To 対象タブ.TabPages.Count - 1
            If 対象タブ.GetTabRect(I).Contains(位置) Then
                Return I
            End If
        Next
        Return -1
    End Function
    '-------------------------------------------------------------------------------------------------------
#Region "爆設定"
    ''' <summary>
    ''' Fills 俺の設定 from storage through FSOクラス and passes back its success flag.
    ''' </summary>
    Public Function ファイルコマンド_読込_爆設定開く() As Boolean
        Dim 開けました As Boolean = FSOクラス.アプリ設定読込(俺の設定)
        Return 開けました
    End Function
    ''' <summary>
    ''' Writes 俺の設定 through FSOクラス and passes back its success flag.
    ''' </summary>
    Public Function ファイルコマンド_読込_爆設定保存() As Boolean
        Dim 保存しました As Boolean = FSOクラス.アプリ設定保存(俺の設定)
        Return 保存しました
    End Function
#End Region

    ''' <summary>
    ''' Creates a browser control and its tab, both keyed by the current millisecond string, wires
    ''' the four browser events to this form, and returns the key.
    ''' </summary>
    Public Function ブラウザ新窓追加(ByVal 引ホムペ As ホムペクラス) As String

        Dim 新規タブ As New TabPage
        Dim 現在の時刻 As String = 標準.今のミリ秒()
        Dim Br As Wブラウザコントロール = New Wブラウザコントロール(現在の時刻, 俺の設定, 引ホムペ)
        Br.Dock = DockStyle.Fill

        新規タブ.Text = "新しいページ"
        新規タブ.Tag = Br
        新規タブ.Controls.Add(Br)
        新規タブ.ToolTipText = 現在の時刻
        窓リスト.Add(Br)
        ' The handlers find their tab again only through the ID that the control passes back, so
        ' the ToolTipText set above must stay equal to 識別ID.
        AddHandler Br.ブラウザ閉じるイベント, AddressOf Me.ブラウザ閉じるイベント実行
        AddHandler Br.ブラウザ登るイベント, AddressOf Me.ブラウザ登るイベント実行
        AddHandler Br.ブラウザページ更新イベント, AddressOf Me.ブラウザページ更新イベント実行
        AddHandler Br.ブラウザお気に追加イベント, AddressOf Me.ブラウザお気に追加イベント実行
        Me.T窓タブ.TabPages.Add(新規タブ)
        ' Removing TP0 and reinserting it at the end keeps that tab after every browser tab, so
        ' the new page ends up at Count - 2.
        T窓タブ.TabPages.Remove(TP0)
        T窓タブ.TabPages.Insert(T窓タブ.TabPages.Count, TP0)
        ' Mono shows a page only when the selected index changes, and the remove above can leave it
        ' on the new page unshown, so the add tab is selected first.
        T窓タブ.SelectedTab = TP0
        T窓タブ.SelectTab(T窓タブ.TabPages.Count - 2)
        Return 現在の時刻
    End Function

    Private Sub T窓タブ_MouseDown(sender As Object, e As MouseEventArgs) Handles T窓タブ.MouseDown
        ' A mouse-down while the add tab is selected opens a default window, unless the same
        ' gesture has just closed a tab.
        If Me.T窓タブ.SelectedTab.ToolTipText = "追加" Then
            If 閉じた直後 Then
            Else
                デフォルト窓追加()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set on the first call to デフォページ and never cleared, so the fixed start page is returned only
    ''' once per form instance.
    ''' </summary>
    Dim 今日は開いた As Boolean = False
    ''' <summary>
    ''' The first call returns the fixed tool page. Later calls return the first saved board's
    ''' address, or 共通.モジュタグ.アド00爆サイアドレス when no boards are saved.
    ''' </summary>
    Friend Function デフォページ() As String
        If 今日は開いた = False Then
            今日は開いた = True
            Return "https://toolpage.example/index.htm"
        Else
            If 俺の設定.リスト参照掲示板.Count > 0 Then
                Return 俺の設定.リスト参照掲示板().Item(0).一般アドレス
            Else
                Return 共通.モジュタグ.アド00爆サイアドレス
            End If
        End If
    End Function

    Public Sub デフォルト窓追加()
        Dim ホムペ As String = デフォページ()
        ブラウザ指定アドレスを新窓で表示(ホムペ)
    End Sub
    Private Sub CheckBox1_MouseDown(sender As Object, e As MouseEventArgs)
        P検索オプション.Visible = True
    End Sub
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles BTN検索.Click
        ' The button behaves as a toggle, and the search panel follows its checked state.
        BTN検索.Checked = Not BTN検索.Checked
        P検索パネル.Visible = BTN検索.Checked
    End Sub

    Private Sub ToolStripButton5_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton5.Click

        ' Closes the search panel and unchecks the toggle, so both stay in agreement.
        BTN検索.Checked = False
        P検索パネル.Visible = False

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        コマンド検索実行()

    End Sub


    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        コマンド前次全部取得()
    End Sub

    ''' <summary>
    ''' Works only when the current page is a thread. It runs the batch dialog modally, then records
    ''' what succeeded and can turn the chosen threads into a new named group, optionally
    ''' downloading that group straight away.
    ''' </summary>
    Public Sub コマンド前次全部取得()
        Dim カレントホムペ As ホムペクラス = 取得現在ホムペ()
        If IsNothing(カレントホムペ) = True Then
            Beep()
            Me.Text = "★★★★★★★★　コマンド前次全部取得　でエラー"
            Exit Sub
        Else
            ' A null page only beeps and marks the title bar, while a page that is not a thread
            ' gets a message box.
            If カレントホムペ.スレッドです = False Then
                MsgBox("スレッドが表示されていません")
                Exit Sub
            End If
        End If
        Dim フォーム As New 一括取得フォームクラス(カレントホムペ, 俺の設定)
        フォーム.ShowDialog()

        If フォーム.成功済みスレッドリスト.Count > 0 Then
            ' Every thread that was fetched successfully is added to the thread history through
            ' its own page object.
            For Each Sレス As スレッドクラス In フォーム.成功済みスレッドリスト
                俺の設定.追加スレッドリストに(Sレス.俺のホムペ)
            Next
        End If

        If フォーム.決定成功済みホムペリスト.Count > 0 Then
            ' The pages that were fetched successfully are also saved as one entry in the group
            ' history.
            Dim 成功済みグループ As New グループクラス(フォーム.決定成功済みホムペリスト)
            俺の設定.グループ履歴追加(成功済みグループ)
        End If

        If フォーム.ダウンロードする = True Then
            If フォーム.決定スレッドリスト.Count > 0 Then
                Dim 新グループ As New グループクラス(フォーム.決定スレッドリスト)
                ' The group name defaults to the current date-time. The 200 and 100 values are the
                ' screen position of the prompt.
                Dim 新しいタイトル As String = InputBox("新しいグループの名前を入力してください", "グループの名前", 標準.今の日時, 200, 100)
                新グループ.タイトル = 新しいタイトル
                俺の設定.グループ追加(新グループ)
                画面更新コントロール()
                ' The full download is optional and runs in its own modal dialog, after the group
                ' has already been saved and the trees rebuilt.
                If MsgBox("登録したスレッドを全部ダウンロードしますか？" & vbCrLf & "大変時間がかかる場合が多いです", MsgBoxStyle.YesNo, "確認") = MsgBoxResult.Yes Then
                    Dim フォーム2 As New ダウンロードダイアログ(新グループ)
                    フォーム2.ShowDialog()
                End If
            End If
        End If
        リストコマンドレス数表示()
        画面更新コントロール()
    End Sub
    ''' <summary>
    ''' Called by a browser control that wants to close itself: removes the tab page or pages
    ''' carrying its ID, then its 窓リスト entries.
    ''' </summary>
    Sub ブラウザ閉じるイベント実行(ByVal 識別ID As String)
        For Each ページ As TabPage In Me.T窓タブ.TabPages
            If ページ.ToolTipText = 識別ID Then
                Me.T窓タブ.TabPages.Remove(ページ)
                ページ.Dispose()
            End If
        Next
        For I As Integer = 窓リスト.Count - 1 To 0 Step -1
            Dim W1 As Wブラウザコントロール = 窓リスト.Item(I)
            If W1.識別ID = 識別ID Then 窓リスト.RemoveAt(I)
        Next
    End Sub

    Private Sub ブラウザHTMを表示(ByVal アドレス As String, ByVal 仮スレッド As スレッドクラス)
        ' When there is no current browser, nothing is opened.
        Dim Br1 As Wブラウザコントロール = 取得現在ブラウザ()
        If IsNothing(Br1) Then Exit Sub
        Br1.HTMを開く(アドレス, 仮スレッド)
    End Sub
    ''' <summary>
    ''' Opens a page object in a new tab. Threads are added to the thread history, and a thread that
    ''' already has history is passed to コマンドダウンロード instead of being navigated.
    ''' </summary>
    Sub ブラウザ指定ホムペを新窓で表示(ByVal 引ホムペ As ホムペクラス)
        If IsNothing(引ホムペ) Then
            Console.WriteLine("指定ホムペがヌルでした")
            Exit Sub
        End If
        ブラウザ新窓追加(引ホムペ)
        ' ブラウザ新窓追加 has just selected the new tab, so its ToolTipText holds the new window's
        ' millisecond ID rather than a URL.
        Dim ID As String = Me.T窓タブ.SelectedTab.ToolTipText '選択されたタブページがToolTipTextにURL文字が入ってる
        Dim Br1 As Wブラウザコントロール = 取得ブラウザ番号から(ID)
        If IsNothing(Br1) Then
            Exit Sub
        Else
            Br1.セットホムペ(引ホムペ)
            If 引ホムペ.スレッドです Then
                俺の設定.追加スレッドリストに(引ホムペ)
                If 引ホムペ.履歴あります Then
                    コマンドダウンロード()
                    Exit Sub
                End If
            End If
            Dim アドレス As String = 引ホムペ.一般アドレス
            Br1.指定アドレス初期表示(アドレス)
        End If
    End Sub
    ''' <summary>
    ''' Wraps the address in a page object with an empty second argument and opens it in a new tab;
    ''' an empty address opens nothing.
    ''' </summary>
    Sub ブラウザ指定アドレスを新窓で表示(ByVal アドレス As String)
        If アドレス = "" Then Exit Sub
        Dim 引ホムペ As New ホムペクラス(アドレス, "")
        ブラウザ新窓追加(引ホムペ)
    End Sub
    Sub ブラウザ指定アドレスを表示(ByVal アドレス As String)
        If アドレス = "" Then Exit Sub
        ' With fewer than two tabs only the add tab exists, so a browser tab is created first for
        ' the address to load into.
        If Me.T窓タブ.TabPages.Count < 2 Then
            Dim 引ホムペ As New ホムペクラス(アドレス, "")
            ブラウザ新窓追加(引ホムペ)
        End If
        Dim ID As String = Me.T窓タブ.SelectedTab.ToolTipText '選択されたタブページがToolTipTextにURL文字が入ってる
        Dim Br1 As Wブラウザコントロール = 取得ブラウザ番号から(ID)
        If IsNothing(Br1) Then
            Exit Sub
        Else
            ' Navigates whichever browser belongs to the selected tab, so the address replaces
            ' that tab's current page rather than opening a new one.
            Br1.指定アドレスを開く(アドレス)
        End If
    End Sub
    '●●●●●●●●●●●●●●●●●●●●●●●●●
    Sub ブラウザページ更新イベント実行(ByVal 識別ID As String, ByVal ホムペ As ホムペクラス)
        ' When the loaded address maps to a switch-frame address, that address is loaded into the
        ' selected tab instead, and the current page is neither added to the web history nor used
        ' to retitle its tab.
        Dim 切替アドレス As String = 共通.取得切替フレームアドレス(ホムペ.生アドレス)
        Console.WriteLine("ブラウザページ更新イベント実行")
        Console.WriteLine("切替アドレス" & 切替アドレス)
        If 切替アドレス <> "" Then
            ブラウザ指定アドレスを表示(切替アドレス)
        Else
            俺の設定.ウェブ履歴登録(ホムペ)
            画面更新ウェブ表示後(識別ID, ホムペ)
        End If

    End Sub

    ''' <summary>
    ''' Retitles the tab or tabs whose ToolTipText equals the ID, then rebuilds every tree.
    ''' </summary>
    Public Sub 画面更新ウェブ表示後(ByVal 識別ID As String, ByVal ホムペ As ホムペクラス)
        For Each タブ As TabPage In Me.T窓タブ.TabPages
            If タブ.ToolTipText = 識別ID Then
                Dim 仮タイトル As String = ホムペ.タイトル
                ' Titles longer than 20 characters are cut to 20 by 標準.文字列取得左から, so a 25-character
                ' title keeps its first 20.
                If 仮タイトル.Length > 20 Then
                    仮タイトル = 標準.文字列取得左から(仮タイトル, 20, True)
                End If
                タブ.Text = 仮タイトル
            End If
        Next
        画面更新コントロール()
    End Sub
    ''' <summary>
    ''' Adds the reporting browser's current page to the favourites and rebuilds the trees; an
    ''' unknown ID changes nothing.
    ''' </summary>
    Sub ブラウザお気に追加イベント実行(ByVal 番号 As String)
        Dim Br1 As Wブラウザコントロール = 取得ブラウザ番号から(番号)
        If IsNothing(Br1) Then
        Else
            俺の設定.追加お気に(Br1.カレントホムペ)
            画面更新コントロール()
        End If
    End Sub
    Public Sub 画面更新コントロール()
        ' The rebuild's own Expand calls below are not from a click.
        グループ展開中 = False

        ' Group nodes keep their ID in Tag. The IDs of expanded nodes are gathered before the
        ' trees are cleared, because clearing discards the expansion state.
        Dim 保存すべきグループIDList As New List(Of String)

        For Each ツリーノード As TreeNode In 標準.GetAllNodes(Me.TVグループ.Nodes)
            If ツリーノード.IsExpanded Then
                ' Tag is converted to String implicitly, and a failed conversion only skips that
                ' node.
                Try
                    Dim ID As String = ツリーノード.Tag
                    If ID <> "" Then 保存すべきグループIDList.Add(ID)
                Catch ex As Exception
                End Try
            End If
        Next

        ' Every tree is emptied and filled again from 俺の設定, so the settings object is the only
        ' source of what the trees show.
        TVお気に.Nodes.Clear()
        TVスレッド.Nodes.Clear()
        TV巡回.Nodes.Clear()
        TVウェブ.Nodes.Clear()
        TVメイン.Nodes.Clear()
        TVグループ.Nodes.Clear()

        Dim ウェブツリー As New TreeNode("ウェブの履歴")
        Dim レストリー As New TreeNode("スレッド履歴")
        Dim 中央ツリー As New TreeNode("エリア履歴")
        Dim 違いツリー As New TreeNode("掲示板履歴")
        Dim お気に入り As New TreeNode("お気に")
        Dim 巡回リスト As New TreeNode("巡回")
        Dim グループリスト As New TreeNode("グループ")
        TVウェブ.Nodes.Add(ウェブツリー)
        TVメイン.Nodes.Add(中央ツリー)
        TVメイン.Nodes.Add(違いツリー)
        TVスレッド.Nodes.Add(レストリー)
        TVお気に.Nodes.Add(お気に入り)
        TV巡回.Nodes.Add(巡回リスト)
        TVグループ.Nodes.Add(グループリスト)

        ' The area and board histories share TVメイン as two separate roots. Every node's Tag is the
        ' page ID, which the click handler later looks up.
        For Each ホムペ In 俺の設定.リスト参照地域()
            Dim 地域ノード As New TreeNode(ホムペ.リスト表示用タイトル())
            地域ノード.Tag = ホムペ.ID
            中央ツリー.Nodes.Add(地域ノード)
        Next
        For Each ホムペ In 俺の設定.リスト参照掲示板()
            Dim 掲示ノード As New TreeNode(ホムペ.リスト表示用タイトル())
            掲示ノード.Tag = ホムペ.ID
            違いツリー.Nodes.Add(掲示ノード)
        Next
        For Each ホムペ In 俺の設定.リスト参照スレッド()
            Dim スレノード As New TreeNode(ホムペ.リスト表示用タイトル())
            スレノード.Tag = ホムペ.ID
            レストリー.Nodes.Add(スレノード)
        Next
        For Each ホムペ In 俺の設定.リスト参照ウェブ履歴()
            Dim ウェブノード As New TreeNode(ホムペ.リスト表示用タイトル())
            ウェブノード.Tag = ホムペ.ID
            ウェブツリー.Nodes.Add(ウェブノード)
        Next
        For Each ホムペ In 俺の設定.リスト参照お気に()
            Dim スレノード As New TreeNode(ホムペ.リスト表示用タイトル())
            スレノード.Tag = ホムペ.ID
            お気に入り.Nodes.Add(スレノード)
        Next
        For Each ホムペ In 俺の設定.リスト参照巡回()
            Dim スレノード As New TreeNode(ホムペ.リスト表示用タイトル())
            スレノード.Tag = ホムペ.ID
            巡回リスト.Nodes.Add(スレノード)
        Next
        ' Each group becomes a node tagged with the group ID, holding one child node per page in
        ' the group.
        For Each グループ In 俺の設定.リスト参照グループ()
            Dim 仮グループノード As New TreeNode(グループ.リスト表示用タイトル())
            仮グループノード.Tag = グループ.ID
            グループリスト.Nodes.Add(仮グループノード)
            For Each ホムペ In グループ.俺のホムペリスト
                Dim 掲示ノード As New TreeNode(ホムペ.リスト表示用タイトル())
                掲示ノード.Tag = ホムペ.ID
                仮グループノード.Nodes.Add(掲示ノード)
            Next
        Next

        ' Re-expands any node whose Tag matches a saved ID. The flag was cleared at the start of
        ' this method, so BeforeExpand lets these expansions through.
        For Each ツリーノード As TreeNode In 標準.GetAllNodes(Me.TVグループ.Nodes)
            For Each 仮ID As String In 保存すべきグループIDList
                If ツリーノード.Tag = 仮ID Then
                    If ツリーノード.IsExpanded = False Then
                        Console.WriteLine("の.tag" & ツリーノード.Tag)
                        Console.WriteLine("の.Text" & ツリーノード.Text)
                        ツリーノード.Expand()
                    End If
                End If
            Next
        Next
        ' All other trees are shown fully expanded, while the group tree opens only its top node
        ' plus the groups restored above.
        Me.TVウェブ.ExpandAll()
        Me.TVスレッド.ExpandAll()
        Me.TVお気に.ExpandAll()
        Me.TV巡回.ExpandAll()
        Me.TVメイン.ExpandAll()
        If IsNothing(Me.TVグループ.TopNode) = False Then Me.TVグループ.TopNode.Expand()
        画面更新リサイズ()
    End Sub
    ''' <summary>
    ''' Widens or narrows the window tabs to share the space right of the splitter. Below a 200 px
    ''' container width nothing changes.
    ''' </summary>
    Public Sub 画面更新リサイズ()
        If Spスプリット1.Width < 200 Then
            Exit Sub
        End If
        Dim ツリー幅 As Integer = Spスプリット1.Width - Spスプリット1.SplitterDistance
        ' The / operator yields a Double that is rounded into an Integer. With a width of 1000, a
        ' splitter at 300 and 3 tabs: (700 - 50) / 3 ≈ 216.7 becomes 217, and the cap below then
        ' lowers it to 200.
        Dim それぞれの幅 As Integer = (ツリー幅 - 50) / T窓タブ.TabPages.Count
        If それぞれの幅 > 200 Then それぞれの幅 = 200
        Me.T窓タブ.SizeMode = Windows.Forms.TabSizeMode.Fixed
        Me.T窓タブ.ItemSize = New Drawing.Size(それぞれの幅, 35)
    End Sub
    ''' <summary>
    ''' Records which tree tab is showing so the constructor can restore it, saves the settings,
    ''' then empties the HTM folder.
    ''' </summary>
    Private Sub FMmain_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        俺の設定.表示中のツリー = TCタブ.SelectedIndex
        ファイルコマンド_読込_爆設定保存()
        ファイルコマンドHTMフォルダ内を削除()
    End Sub

    ''' <summary>
    ''' Each tree's MouseDown records which list the next action applies to, before that tree's
    ''' node-click handler runs.
    ''' </summary>
    Private Sub TVメイン_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TVメイン.MouseDown
        一時どのリスト = 宣言.リスト種別.地域
    End Sub

    Private Sub TVお気に_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TVお気に.MouseDown
        一時どのリスト = 宣言.リスト種別.お気に
    End Sub
    Private Sub TV巡回_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TV巡回.MouseDown
        一時どのリスト = 宣言.リスト種別.巡回
    End Sub
    Private Sub TVスレッド_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TVスレッド.MouseDown
        一時どのリスト = 宣言.リスト種別.スレッド
    End Sub

    Private Sub TVウェブ_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TVウェブ.MouseDown
        一時どのリスト = 宣言.リスト種別.ウェブ履歴
    End Sub
    ''' <summary>
    ''' Also clears the flag set by a previous page-opening click, so groups can be expanded again.
    ''' </summary>
    Private Sub TVグループ_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TVグループ.MouseDown
        一時どのリスト = 宣言.リスト種別.グループ
        グループ展開中 = False
    End Sub
    ''' <summary>
    ''' The node is selected and the tree focused first. A right click opens the context menu for
    ''' the node's page or group, and any other button opens the node's page in a new tab.
    ''' </summary>
    Private Sub TV_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) _
    Handles TVお気に.NodeMouseClick, TV巡回.NodeMouseClick, TVスレッド.NodeMouseClick, TVウェブ.NodeMouseClick, TVメイン.NodeMouseClick, TVグループ.NodeMouseClick
        Dim TV As TreeView = CType(sender, TreeView)
        TV.SelectedNode = e.Node
        TV.Focus()
        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Left
            Case System.Windows.Forms.MouseButtons.Right
                Dim 文字列 As String = e.Node.Tag
                ' The same Tag is looked up both as a page ID and as a group ID; each match fills
                ' its shared field and shows its own menu.
                Dim ホムペ As ホムペクラス = 俺の設定.ホムペ取得IDから(文字列)
                Dim グループ As グループクラス = 俺の設定.グループ取得IDから(文字列)
                If IsNothing(ホムペ) Then
                    一時ツリークリックホムペ = Nothing
                Else
                    一時ツリークリックホムペ = ホムペ
                    呼出コマンドCMSツリー()
                End If
                If IsNothing(グループ) Then
                    一時ツリークリックグループ = Nothing
                Else
                    一時ツリークリックグループ = グループ
                    呼出コマンドCMSグループ()
                End If
                Exit Sub
        End Select
        Dim 文字列2 As String = e.Node.Tag
        Dim ホムペ2 As ホムペクラス = 俺の設定.ホムペ取得IDから(文字列2)
        If IsNothing(ホムペ2) Then
            一時ツリークリックホムペ = Nothing
        Else
            一時ツリークリックホムペ = ホムペ2
            ブラウザ指定ホムペを新窓で表示(ホムペ2)
            グループ展開中 = True
        End If
    End Sub
    ''' <summary>
    ''' Set when a tree click opens a page and read by TVグループ_BeforeExpand.
    ''' </summary>
    Dim グループ展開中 As Boolean = False
    Dim 検索グループリスト前回分 As New List(Of グループクラス)
    Dim 検索スレッドリスト前回分 As New List(Of スレッドクラス)
    ''' <summary>
    ''' A left click that opened a page sets the flag, so an expand from the same click is
    ''' cancelled. The next MouseDown on TVグループ, or the next rebuild of the trees, clears it.
    ''' </summary>
    Private Sub TVグループ_BeforeExpand(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TVグループ.BeforeExpand
        If グループ展開中 Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Opens the group context menu at the pointer's screen position.
    ''' </summary>
    Public Sub 呼出コマンドCMSグループ()
        Dim マウス位置 As Point = System.Windows.Forms.Cursor.Position
        Dim X座標 As Integer = マウス位置.X
        Dim Y座標 As Integer = マウス位置.Y

        CMSグループ.Show(New Point(X座標, Y座標))
    End Sub
    ''' <summary>
    ''' Opens the page context menu at the pointer's screen position.
    ''' </summary>
    Public Sub 呼出コマンドCMSツリー()
        Dim マウス位置 As Point = System.Windows.Forms.Cursor.Position
        Dim X座標 As Integer = マウス位置.X
        Dim Y座標 As Integer = マウス位置.Y

        CMSツリー.Show(New Point(X座標, Y座標))
    End Sub

    Private Sub スレッドを読込ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles スレッドを読込ToolStripMenuItem.Click
        CMSからウェブ読み込み()
    End Sub
    Private Sub お気に入りに追加ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles お気に入りに追加ToolStripMenuItem.Click
        CMSから追加お気に()
    End Sub

    Private Sub 巡回リストに追加ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 巡回リストに追加ToolStripMenuItem.Click
        CMSから追加巡回()
    End Sub
    Private Sub スレッドを削除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles スレッドを削除ToolStripMenuItem.Click
        CMSから要素削除()
    End Sub
    ''' <summary>
    ''' Opens the page recorded by the last right click on a tree in a new tab; if no page was
    ''' recorded, nothing happens.
    ''' </summary>
    Public Sub CMSからウェブ読み込み()
        If IsNothing(一時ツリークリックホムペ) Then
            Exit Sub
        End If
        Dim アドレス1 As String = 一時ツリークリックホムペ.一般アドレス
        ブラウザ指定アドレスを新窓で表示(アドレス1)
    End Sub
End Class
