''' <summary>The lists and groups: tree menus, clears and the group commands (jobs 8, 9, 15, 16).</summary>
Public Class リストテスト

    ''' <summary>Two thread pages in the thread list, both in one group, made by hand as the user's lists.</summary>
    Private Shared Function 手作りリスト(窓 As alraro.FMmain) As alraro.ホムペクラス()
        ' Both addresses are the thread tag followed by region 7, category 103, board 301 and
        ' thread 6001 or 6002; with the site's CTAG.SET the tag ends at "acode=", so they point at
        ' its threads.
        Dim 頁 = {New alraro.ホムペクラス(alraro.共通.モジュタグ.アド10スレッド & "7/ctgid=103/bid=301/tid=6001/tp=1/", "一つ目"),
                  New alraro.ホムペクラス(alraro.共通.モジュタグ.アド10スレッド & "7/ctgid=103/bid=301/tid=6002/tp=1/", "二つ目")}
        For Each h In 頁
            窓.俺の設定.追加スレッドリストに(h)
        Next
        ' The group holds the same objects as the thread list, so a page downloaded through the
        ' group shows in 頁 too.
        Dim グループ As New alraro.グループクラス(頁.ToList()) With {.タイトル = "手作り"}
        窓.俺の設定.グループ追加(グループ)
        窓.画面更新コントロール()
        Return 頁
    End Function

    ''' <summary>
    ''' First group under the tree's root; its text is the thread count in brackets before the
    ''' title, as "(2)手作り".
    ''' </summary>
    Private Shared Function グループのノード(窓 As alraro.FMmain) As TreeNode
        Return 窓.TVグループ.Nodes(0).Nodes(0)
    End Function

    <Fact>
    Public Sub グループの中のリストから除外はグループからだけ外す()
        Dim 窓 = 起動()
        Try
            Dim 頁 = 手作りリスト(窓)
            ノードクリック(窓.TVグループ, グループのノード(窓).Nodes(1), MouseButtons.Right)
            クリック(窓.スレッドを削除ToolStripMenuItem)
            ' The right press on the second page inside the group picked it for the command: it
            ' left the group only, the thread list keeps both, and the node count drops from two
            ' to one.
            Assert.Equal({"一つ目"}, 窓.俺の設定.リスト参照グループ()(0).俺のホムペリスト.Select(Function(h) h.タイトル))
            Assert.Equal(2, 窓.俺の設定.リスト参照スレッド().Count)
            Assert.Equal("(1)手作り", グループのノード(窓).Text)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ログクリアと履歴クリアは確認してから消す()
        Dim 窓 = 起動()
        Try
            手作りリスト(窓)
            窓.俺の設定.ウェブ履歴登録(New alraro.ホムペクラス("file:///tmp/a.htm", "ウェブ"))
            応答.Enqueue("No")
            クリック(窓.ToolStripButton14)
            ' The first confirmation was answered No, so nothing was cleared.
            Assert.Equal(2, 窓.俺の設定.リスト参照スレッド().Count)
            応答.Enqueue("Yes")
            クリック(窓.ToolStripButton14)
            ' The thread clear leaves the web history and the group's own list, which still counts
            ' two threads.
            Assert.Empty(窓.俺の設定.リスト参照スレッド())
            Assert.Equal(0, 窓.TVスレッド.Nodes(0).Nodes.Count)
            Assert.Equal(1, 窓.俺の設定.リスト参照ウェブ履歴().Count)
            Assert.Equal(2, 窓.俺の設定.リスト参照グループ()(0).スレッド数())
            応答.Enqueue("Yes")
            クリック(窓.ToolStripButton7)
            Assert.Empty(窓.俺の設定.リスト参照ウェブ履歴())
            ' Each click asked once, in order, the refused one included.
            Assert.Equal({"スレッド履歴を削除しますか？", "スレッド履歴を削除しますか？", "履歴を削除しますか？"}, 表示メッセージ)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 右クリックメニューでお気に巡回グループに入れログを消す()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            Dim 頁 = 手作りリスト(窓)
            ' Found by its text on each use rather than by its position.
            Dim 二つ目 = Function() 窓.TVスレッド.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "二つ目")
            ノードクリック(窓.TVスレッド, 二つ目(), MouseButtons.Right)
            クリック(窓.お気に入りに追加ToolStripMenuItem)
            ノードクリック(窓.TVスレッド, 二つ目(), MouseButtons.Right)
            クリック(窓.巡回リストに追加ToolStripMenuItem)
            Assert.Equal({"二つ目"}, 窓.俺の設定.リスト参照お気に().Select(Function(h) h.タイトル))
            Assert.Equal({"二つ目"}, 窓.俺の設定.リスト参照巡回().Select(Function(h) h.タイトル))

            ' The group selection dialog lists the newest group first, so ticking its first entry
            ' picks this group.
            Dim 二番目 As New alraro.グループクラス(New List(Of alraro.ホムペクラス)) With {.タイトル = "二番目"}
            窓.俺の設定.グループ追加(二番目)
            窓.画面更新コントロール()
            ダイアログ操作 = Sub(f) If TypeOf f Is alraro.グループ選択ダイアログ Then 最初を選ぶ(f)
            ノードクリック(窓.TVスレッド, 二つ目(), MouseButtons.Right)
            クリック(窓.グループに追加ToolStripMenuItem)
            Assert.Equal({"二つ目"}, 二番目.俺のホムペリスト.Select(Function(h) h.タイトル))

            ' The fresh data folder has no binary folder; an empty file at the page's binary path
            ' gives it a log for ダウンロードログを削除 to remove.
            Directory.CreateDirectory(alraro.宣言.パス_フォルダ_マイドキュ内_バイナリ保存先())
            File.WriteAllText(頁(1).ファイルパスバイナリ(), "")
            ノードクリック(窓.TVスレッド, 二つ目(), MouseButtons.Right)
            クリック(窓.ダウンロードログを削除ToolStripMenuItem)
            Assert.False(頁(1).履歴あります())

            ノードクリック(窓.TVスレッド, 二つ目(), MouseButtons.Right)
            クリック(窓.スレッドを読込ToolStripMenuItem)
            ' スレッドを読込 opens the page in a new tab.
            Assert.Equal(3, 窓.T窓タブ.TabPages.Count)
            Assert.Equal(頁(1).一般アドレス(), 窓.取得現在ブラウザ().カレントホムペ.一般アドレス())
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 左クリックはログのあるスレッドをダウンロードして保存ページを新しいタブに出す()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            ' ToolStripButton8 downloads the thread; a left click on its node then opens its
            ' newest saved page, ファイルパス最新HTM, in a new tab, and the node shows its four res.
            Dim スレ = スレッドテスト.スレッドを開く(窓, "6003", "大阪の天気スレ３")
            クリック(窓.ToolStripButton8)
            ノードクリック(窓.TVスレッド, 窓.TVスレッド.Nodes(0).Nodes(0), MouseButtons.Left)
            Assert.Equal(3, 窓.T窓タブ.TabPages.Count)
            待つ(Function() 窓.取得現在ブラウザ().表示準備完了 AndAlso 窓.取得現在ブラウザ().現在表示中のHTMファイルパス() = スレ.ファイルパス最新HTM())
            Assert.Equal("(4)大阪の天気スレ３", 窓.TVスレッド.Nodes(0).Nodes(0).Text)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 新グループ作成はダウンロード済みからもウェブ履歴からも名前を付けて作る()
        Dim 窓 = 起動()
        Try
            ' Both creations go through the thread selection dialog, whose first entry is ticked,
            ' and an input box answered with the group's name from 応答.
            Dim 頁 = 手作りリスト(窓)
            窓.俺の設定.ウェブ履歴登録(頁(0))
            ダイアログ操作 = Sub(f) If TypeOf f Is alraro.スレッド選択ダイアログ Then 最初を選ぶ(f)
            応答.Enqueue("ダウンロードから")
            クリック(窓.ToolStripButton11)
            応答.Enqueue("ウェブから")
            クリック(窓.ToolStripButton21)
            Dim 名前 = 窓.俺の設定.リスト参照グループ().Select(Function(g) g.タイトル & ":" & g.俺のホムペリスト(0).タイトル).ToArray()
            ' Groups are listed newest first, each holding 一つ目 as the first entry picked.
            Assert.Equal({"ウェブから:一つ目", "ダウンロードから:一つ目", "手作り:一つ目"}, 名前)
            ' The newest group is now the first node and holds one thread.
            Assert.Equal("(1)ウェブから", グループのノード(窓).Text)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub グループメニューで名前を変えて削除する()
        Dim 窓 = 起動()
        Try
            手作りリスト(窓)
            ノードクリック(窓.TVグループ, グループのノード(窓), MouseButtons.Right)
            応答.Enqueue("新しい名前")
            クリック(窓.名前の変更ToolStripMenuItem)
            ' The input box was answered from 応答; the title changed and the count "(2)" stayed.
            Assert.Equal("(2)新しい名前", グループのノード(窓).Text)
            ノードクリック(窓.TVグループ, グループのノード(窓), MouseButtons.Right)
            クリック(窓.ToolStripMenuItem1)
            ' ToolStripMenuItem1 deletes the group from both the settings and the tree.
            Assert.Empty(窓.俺の設定.リスト参照グループ())
            Assert.Equal(0, 窓.TVグループ.Nodes(0).Nodes.Count)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub グループを全レスダウンロードしグループからレス検索する()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            Dim 頁 = 手作りリスト(窓)
            ' もう一回 is pressed while a thread is being read; the run under way goes on alone.
            Dim 押した後 As String = Nothing
            ' Whether もう一回 is enabled once the parent progress bar is full.
            Dim 終わりに押せる As Boolean
            ダイアログ操作 = Sub(f)
                               ' The helper calls this again on later ticks while the download
                               ' dialog stays open, so each check sees the dialog's state at that
                               ' moment.
                               Dim ダウン = TryCast(f, alraro.ダウンロードダイアログ)
                               ' Presses もう一回 only once, the first time a thread is being read,
                               ' and notes the status just after.
                               If ダウン IsNot Nothing AndAlso 押した後 Is Nothing AndAlso ダウン.Lステータス.Text.EndsWith("をダウンロード中") Then
                                   ダウン.Button2.PerformClick()
                                   押した後 = ダウン.Lステータス.Text
                               End If
                               ' At full progress, records whether もう一回 can be pressed and closes
                               ' the dialog with Button1.
                               If ダウン IsNot Nothing AndAlso ダウン.PBプログレス親.Value = ダウン.PBプログレス親.Maximum Then
                                   終わりに押せる = ダウン.Button2.Enabled
                                   ダウン.Button1.PerformClick()
                               End If
                               If TypeOf f Is alraro.グループ選択ダイアログ Then 最初を選ぶ(f)
                           End Sub
            ノードクリック(窓.TVグループ, グループのノード(窓), MouseButtons.Right)
            クリック(窓.グループを全レス読込ToolStripMenuItem)
            Assert.Equal("をダウンロード中", 押した後)
            Assert.True(終わりに押せる)
            ' The group download fetched both pages through the shared objects.
            Assert.True(頁.All(Function(h) h.履歴あります()))
            ' The first thread node now shows the site's title and its eight res, not the
            ' hand-made title.
            Assert.Equal("(8)大阪の天気スレ", 窓.TVグループ.Nodes(0).Nodes(0).Nodes(0).Text)

            窓.TBあんど.Text = "曇り"
            ノードクリック(窓.TVグループ, グループのノード(窓), MouseButtons.Right)
            クリック(窓.グループから検索ToolStripMenuItem)
            ' The group search, for the term in TBあんど, opens its result in a new tab.
            Assert.Equal(3, 窓.T窓タブ.TabPages.Count)
            ' Single fails unless exactly one result file was written.
            Dim 結果 = Directory.GetFiles(alraro.宣言.パス_フォルダ_マイドキュ内_HTML保存先(), "*検索結果.htm").Single()
            Dim 本文 = File.ReadAllText(結果, Text.Encoding.GetEncoding("shift_jis"))
            ' Six res with the term are copied into the result and none with 晴れ.
            Assert.Equal(6, 本文.Split({"今日の大阪は曇り"}, StringSplitOptions.None).Length - 1)
            Assert.DoesNotContain("晴れ", 本文)
        Finally
            窓.Close()
        End Try
    End Sub

End Class
