Imports System.Text.RegularExpressions

''' <summary>Threads of the stand-in site: download, the previous/next walk, reply search (jobs 11, 12, 14).</summary>
Public Class スレッドテスト

    ''' <summary>
    ''' Saved thread pages, the latest-page file and search results are all read back with this
    ''' Shift_JIS encoding.
    ''' </summary>
    Private Shared ReadOnly sjis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")

    ''' <summary>Opens a thread of the stand-in in the current tab and waits for its og title.</summary>
    Friend Shared Function スレッドを開く(窓 As alraro.FMmain, スレ As String, 題 As String) As alraro.ホムペクラス
        アドレス入力(窓, スレッドアドレス(If(スレ = "5001", "3", "7"), If(スレ = "5001", "104", "103"), If(スレ = "5001", "202", "301"), スレ))
        待つ(Function() CType(窓.取得現在ホムペ(), alraro.ホムペクラス).タイトル = 題)
        ' Thread 5001 alone is addressed with the parts 3, 104 and 202; any other id, including
        ' 6001 and 6002, gets 7, 103 and 301. Waiting on the title means the page is loaded before
        ' the caller clicks anything.
        Return 窓.取得現在ホムペ()
    End Function

    Private Shared Function レス番号(html As String) As List(Of Integer)
        ' Collects reply numbers in document order from each id="resN"><hr><dt> opening, so the
        ' sample reply parsed below would give [3]; gaps, duplicates and order all show up when
        ' lists are compared.
        Return Regex.Matches(html, "id=""res(\d+)""><hr><dt>").Cast(Of Match).Select(Function(m) CInt(m.Groups(1).Value)).ToList()
    End Function

    <Fact>
    Public Sub ダウンロードで全ページのレスが保存され二回目は最後のレスのページから読む()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            Dim ホムペ = スレッドを開く(窓, "5001", "東京のラーメン屋を語ろう")
            クリック(窓.ToolStripButton8)
            Dim 全部 As String = File.ReadAllText(ホムペ.ファイルパスHTM(), sjis)
            ' The full file must hold replies 1 to 120 exactly once and in order, so every page of
            ' the thread was fetched and joined.
            Assert.Equal(Enumerable.Range(1, 120).ToList(), レス番号(全部))
            ' Twelve anchors end in the tooltip2 and description2 form, and no data-tipso
            ' attribute from the site's markup may be left behind.
            Assert.Equal(12, Regex.Matches(全部, "<div class=""tooltip2""><a href=""[^""]*"">&gt;&gt;\d+</a></span><div class=""description2"">").Count)
            Assert.DoesNotContain("data-tipso", 全部)
            Assert.True(File.Exists(ホムペ.ファイルパスバイナリ()))
            待つ(Function() 窓.取得現在ブラウザ().現在表示中のHTMファイルパス() = ホムペ.ファイルパスHTM())
            Assert.Equal("(120)東京のラーメン屋を語ろう", 窓.TVスレッド.Nodes(0).Nodes(0).Text)

            Dim 読み直し = ホムペ.取得既存スレッド()
            ' Reading the saved thread again reports page 3 as the start, the page that holds the
            ' last reply.
            Assert.Equal(3, 読み直し.開始ページ())
            クリック(窓.ToolStripButton8)
            ' The second download is written to the separate latest file, and that file holds only
            ' reply 120.
            Assert.Equal({120}, レス番号(File.ReadAllText(ホムペ.ファイルパス最新HTM(), sjis)))
            待つ(Function() 窓.取得現在ブラウザ().現在表示中のHTMファイルパス() = ホムペ.ファイルパス最新HTM())
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub スレッドでないページのダウンロードはメッセージだけ()
        Dim 窓 = 起動()
        Try
            クリック(窓.ToolStripButton8)
            Assert.Equal({"スレッドではありません"}, 表示メッセージ)
            ' Outside a thread, no binary save folder is created at all.
            Assert.False(Directory.Exists(alraro.宣言.パス_フォルダ_マイドキュ内_バイナリ保存先()))
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 前スレ次スレ探すは三つのスレを一度ずつ見つけてグループにする()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            スレッドを開く(窓, "6002", "大阪の天気スレ２")
            ダイアログ操作 = Sub(f)
                               Dim 取得 = TryCast(f, alraro.一括取得フォームクラス)
                               ' Acts only on the bulk-fetch form, and only once its download
                               ' button is visible; other forms shown during the run pass through
                               ' untouched.
                               If 取得 IsNot Nothing AndAlso 取得.Bダウンボタン.Visible Then 取得.Bダウンボタン.PerformClick()
                           End Sub
            応答.Enqueue("天気まとめ")
            応答.Enqueue("No")
            クリック(窓.ToolStripButton9)
            ' The two queued answers supply the group name and then "No" to the download-all
            ' question that the last assertion records.
            Dim グループ = 窓.俺の設定.リスト参照グループ().Single(Function(g) g.タイトル = "天気まとめ")
            ' Titles are sorted, so discovery order does not matter; a thread found twice would
            ' make the array longer and fail.
            Assert.Equal({"大阪の天気スレ", "大阪の天気スレ２", "大阪の天気スレ３"}, グループ.俺のホムペリスト.Select(Function(h) h.タイトル).OrderBy(Function(t) t).ToArray())
            Assert.Equal({"登録したスレッドを全部ダウンロードしますか？" & vbCrLf & "大変時間がかかる場合が多いです"}, 表示メッセージ)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 前スレ次スレのリストから削除したスレはツリーにも作るグループにも残らない()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            スレッドを開く(窓, "6002", "大阪の天気スレ２")
            ' Stays Nothing if the handler never reaches the download stage, which fails the tree
            ' assertion below.
            Dim 残ったノード As String() = Nothing
            ダイアログ操作 = Sub(f)
                               Dim 取得 = TryCast(f, alraro.一括取得フォームクラス)
                               If 取得 Is Nothing OrElse Not 取得.Bダウンボタン.Visible Then Return
                               ノードクリック(取得.TV, 取得.TV.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "大阪の天気スレ３"), MouseButtons.Right)
                               クリック(取得.リストから削除ToolStripMenuItem1)
                               取得.CMS.Close()
                               残ったノード = 取得.TV.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray()
                               取得.TV.Nodes(0).Checked = True
                               取得.Bダウンボタン.PerformClick()
                           End Sub
            応答.Enqueue("天気まとめ")
            応答.Enqueue("No")
            クリック(窓.ToolStripButton9)
            Assert.Equal({"大阪の天気スレ", "大阪の天気スレ２"}, 残ったノード)
            Dim グループ = 窓.俺の設定.リスト参照グループ().Single(Function(g) g.タイトル = "天気まとめ")
            ' Checking the root after the removal still yields a group of only the two remaining
            ' threads.
            Assert.Equal({"大阪の天気スレ", "大阪の天気スレ２"}, グループ.俺のホムペリスト.Select(Function(h) h.タイトル).OrderBy(Function(t) t).ToArray())
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 前スレ次スレの再取得は選んだスレを読み直し木を送ってもチェックしたスレでグループを作る()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            スレッドを開く(窓, "6002", "大阪の天気スレ２")
            ' Also guards the handler: once the status is captured, later calls return at once, so
            ' the re-fetch and download run only once.
            Dim 状態 As String = Nothing
            Dim 残ったノード As String() = Nothing
            ダイアログ操作 = Sub(f)
                               Dim 取得 = TryCast(f, alraro.一括取得フォームクラス)
                               If 取得 Is Nothing OrElse Not 取得.Bダウンボタン.Visible OrElse 状態 IsNot Nothing Then Return
                               ノードクリック(取得.TV, 取得.TV.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "大阪の天気スレ３"), MouseButtons.Right)
                               クリック(取得.このアドレスから再取得ToolStripMenuItem)
                               取得.CMS.Close()
                               状態 = 取得.Lステータス.Text
                               残ったノード = 取得.TV.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray()
                               取得.TV.Nodes(0).Checked = True
                               ' Scrolled so that the first node in view is a thread.
                               取得.TV.Height = 40
                               取得.TV.TopNode = 取得.TV.Nodes(0).Nodes(1)
                               取得.Bダウンボタン.PerformClick()
                               ' Closes the dialog if pressing download left it open.
                               If 取得.Visible Then 取得.Close()
                           End Sub
            応答.Enqueue("天気まとめ")
            応答.Enqueue("No")
            クリック(窓.ToolStripButton9)
            Assert.Equal("1スレッドを追加しました。", 状態)
            Assert.Equal({"大阪の天気スレ", "大阪の天気スレ２", "大阪の天気スレ３"}, 残ったノード)
            Dim グループ = 窓.俺の設定.リスト参照グループ().Single(Function(g) g.タイトル = "天気まとめ")
            ' Even with the tree scrolled so that a thread, not the root, is the top node, the
            ' group is built from all three checked threads.
            Assert.Equal(3, グループ.スレッド数())
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 範囲や空のアンカーのあるレスも読めて引用の吹き出しになる()
        ' Parses one reply on its own, with a range anchor >>1-2 and an empty anchor >>, each
        ' carrying a data-tipso text.
        Dim レス As New alraro.レスクラス
        レス.セットレスコード("<div class=""article res_list_article"" id=""res3""><hr><dt>3 名無し</dt><div class=""resbody"">" &
                          "<span data-tipso='一つ目' class=""resOverlay""><a href=""/r/"">&gt;&gt;1-2</a></span> 同意" &
                          "<span data-tipso='' class=""resOverlay""><a href=""/r/"">&gt;&gt;</a></span> です<!-- レス用 --></div></div>")
        Assert.False(レス.除外します)
        Assert.Equal(3, レス.レス番号)
        ' The data-tipso text moves into a description2 div after the anchor, and the text that
        ' follows stays in place.
        Assert.Contains("<div class=""tooltip2""><a href=""/r/"">&gt;&gt;1-2</a></span><div class=""description2"">一つ目</div></div> 同意", レス.コード)
        ' An empty data-tipso gives an empty description2 rather than dropping the anchor.
        Assert.Contains("&gt;&gt;</a></span><div class=""description2""></div></div> です", レス.コード)
    End Sub

    <Fact>
    Public Sub レス検索は必ず含む語を全部含み除外語を含まないレスだけを新しいタブに出す()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            スレッドを開く(窓, "5001", "東京のラーメン屋を語ろう")
            クリック(窓.ToolStripButton8)
            クリック(窓.BTN検索)
            窓.TBあんど.Text = "ラーメン　新宿"
            窓.TB除外.Text = "醤油"
            クリック(窓.Button1)
            ' Results open in a new tab, taking the count from two to three.
            Assert.Equal(3, 窓.T窓タブ.TabPages.Count)
            待つ(Function() 窓.取得現在ブラウザ().表示準備完了 AndAlso 窓.取得現在ブラウザ().現在表示中のHTMファイルパス().EndsWith("検索結果.htm"))
            Dim 結果 As String = File.ReadAllText(窓.取得現在ブラウザ().現在表示中のHTMファイルパス(), sjis)
            ' Each piece starts at one reply's opening div; Skip(1) drops the page header before
            ' the first reply.
            Dim ブロック = 結果.Split({"<div class=""article res_list_article"""}, StringSplitOptions.None).Skip(1).ToList()
            ' The words in TBあんど are split by a full-width space and each must be present, while
            ' the excluded word must be absent from every block.
            Assert.All(ブロック, Sub(b)
                                  Assert.Contains("新宿", b)
                                  Assert.Contains("ラーメン", b)
                                  Assert.DoesNotContain("醤油", b)
                              End Sub)
            ' Exactly four replies match, in thread order.
            Assert.Equal({18, 36, 78, 102}, レス番号(結果))
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ダウンロードから検索は前回のスレッドに印を付けて選ばせ再検索は前回のスレッドで探す()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            スレッドテスト.スレッドを開く(窓, "6001", "大阪の天気スレ")
            クリック(窓.ToolStripButton8)
            ' Result pages are named by the hundredth of a second, so each search waits for the next one.
            Dim 刻みを待つ = Sub()
                            Dim 前 = alraro.標準.今のミリ秒()
                            待つ(Function() alraro.標準.今のミリ秒() <> 前)
                        End Sub
            クリック(窓.BTN検索)
            窓.TBあんど.Text = "18度"
            クリック(窓.Button1)
            刻みを待つ()
            ' Records the checked state of each thread node in the selection dialog, which is then
            ' confirmed with Button2.
            Dim 印 As New List(Of Boolean)
            ダイアログ操作 = Sub(f)
                               Dim 選択 = TryCast(f, alraro.スレッド選択ダイアログ)
                               If 選択 Is Nothing Then Return
                               印.AddRange(選択.TV.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Checked))
                               選択.Button2.PerformClick()
                           End Sub
            クリック(窓.Button3)
            ' One thread is offered and it is already checked: the one downloaded before.
            Assert.Equal({True}, 印)
            刻みを待つ()
            窓.TBあんど.Text = "19度"
            クリック(窓.B再検索)
            ' Three result files: the first search for 18度, the search started from Button3 with
            ' the same word, and the re-search for 19度.
            Dim 結果 = Directory.GetFiles(alraro.宣言.パス_フォルダ_マイドキュ内_HTML保存先(), "*検索結果.htm").Select(Function(f) File.ReadAllText(f, sjis)).ToList()
            Assert.Equal(3, 結果.Count)
            Assert.Equal(2, 結果.Where(Function(r) r.Contains("今日の大阪は晴れ、18度くらい")).Count())
            ' Only one file holds the 19度 reply, so the re-search ran over thread 6001 from the
            ' earlier search.
            Assert.Single(結果, Function(r) r.Contains("今日の大阪は晴れ、19度くらい"))
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub スレッドがなければレス検索はメッセージを出す()
        Dim 窓 = 起動()
        Try
            クリック(窓.BTN検索)
            窓.TBあんど.Text = "ラーメン"
            クリック(窓.Button1)
            Assert.Equal({"検索スレッドがありません"}, 表示メッセージ)
            ' No result tab is added when there is no thread to search.
            Assert.Equal(2, 窓.T窓タブ.TabPages.Count)
        Finally
            窓.Close()
        End Try
    End Sub

End Class
