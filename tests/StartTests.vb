<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Start, a local page in a tab, and close then start again (jobs 1, 2, 4).</summary>
Public Class 起動テスト

    <Fact>
    Public Sub 起動すると登録済みの代替ランタイムで最初のタブが開く()
        Dim 窓 = 起動()
        Try
            ' The window title must contain the runtime label as one run: "webview2" joined
            ' directly to "1.0.0", with no space between.
            Assert.Contains("webview2" & "1.0.0", 窓.Text)
            Assert.Equal(1, 窓.窓リスト.Count)
            Assert.Equal("ウェブの履歴", 窓.TVウェブ.Nodes(0).Text)
            ' Two tab pages is the baseline for a fresh start; the search tests expect three once
            ' results open and still two when no search runs.
            Assert.Equal(2, 窓.T窓タブ.TabPages.Count)
        Finally
            窓.Close()
        End Try
    End Sub

    Private Function ローカルページ作成() As String
        Dim ファイル As String = Path.Combine(Path.GetTempPath(), "alraro-テスト頁.htm")
        ' The bytes are Shift_JIS and the meta tag declares that charset, so テストの頁 only appears if
        ' the page is decoded as declared; the fixed temp name is overwritten on every call.
        File.WriteAllText(ファイル, "<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=Shift_JIS"">" &
                          "<title>テストの頁</title><meta property=""og:title"" content=""テストの頁""></head><body>本文</body></html>",
                          Text.Encoding.GetEncoding("shift_jis"))
        Return ファイル
    End Function

    <Fact>
    Public Sub 入力したアドレスの題名がタブとウェブ履歴に出る()
        Dim 窓 = 起動()
        Try
            アドレス入力(窓, ローカルページ作成())
            待つ(Function() 窓.T窓タブ.SelectedTab.Text = "テストの頁")
            待つ(Function() 窓.俺の設定.リスト参照ウェブ履歴().Any(Function(h) h.タイトル = "テストの頁"))
            窓.画面更新コントロール()
            Assert.Equal("テストの頁", 窓.TVウェブ.Nodes(0).Nodes(0).Text)
            Assert.StartsWith("file://", 窓.俺の設定.リスト参照ウェブ履歴()(0).一般アドレス)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 閉じると保存され次の起動で同じリストとメール設定が出る()
        Dim 窓 = 起動()
        アドレス入力(窓, ローカルページ作成())
        待つ(Function() 窓.俺の設定.リスト参照ウェブ履歴().Any(Function(h) h.タイトル = "テストの頁"))
        Dim グループ As New alraro.グループクラス(New List(Of alraro.ホムペクラス) From {窓.俺の設定.リスト参照ウェブ履歴()(0)})
        グループ.タイトル = "保存グループ"
        窓.俺の設定.グループ追加(グループ)
        窓.俺の設定.GM1ホスト = "127.0.0.1"
        Dim 保存先 As String = alraro.宣言.パス_フォルダ_マイドキュ内_HTML保存先()
        Directory.CreateDirectory(保存先)
        ' An empty file named like a saved thread page; closing the window must leave the whole
        ' HTML save folder empty, which the next assertion checks.
        File.WriteAllText(Path.Combine(保存先, "スレID1-2-3-4.htm"), "")
        窓.Close()
        Assert.Empty(Directory.GetFiles(保存先))

        Dim 次 = 起動(データを消す:=False)
        Try
            Assert.Equal("テストの頁", 次.俺の設定.リスト参照ウェブ履歴()(0).タイトル)
            Assert.Equal("保存グループ", 次.俺の設定.リスト参照グループ()(0).タイトル)
            Assert.Equal("127.0.0.1", 次.俺の設定.GM1ホスト)
            ' The group node's prefix (1) matches the one page in the group, as thread nodes show
            ' "(120)" for 120 replies.
            Assert.Contains(次.TVグループ.Nodes(0).Nodes.Cast(Of TreeNode), Function(n) n.Text = "(1)保存グループ")
        Finally
            次.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 後から加わったリストのない古い設定ファイルでも起動し空のリストになる()
        If Directory.Exists(アプリフォルダ) Then Directory.Delete(アプリフォルダ, True)
        ' Fields added after a file was saved come back as Nothing, as these do.
        Dim 古い As New alraro.爆設定クラス
        古い.ウェブ履歴登録(New alraro.ホムペクラス("file:///tmp/a.htm", "古い頁"))
        With 古い.マイリスト
            .リスト巡回 = Nothing : .リストお気に = Nothing : .リスト掲示板 = Nothing : .リスト地域 = Nothing : .リストスレッド = Nothing : .リストグループ = Nothing
        End With
        alraro.FSOクラス.アプリ設定保存(古い)
        Dim 窓 = 起動(データを消す:=False)
        Try
            Assert.Equal("古い頁", 窓.TVウェブ.Nodes(0).Nodes(0).Text)
            ' Lists saved as Nothing must come back as empty lists rather than stopping the start.
            Assert.Empty(窓.俺の設定.リスト参照お気に())
            Assert.Empty(窓.俺の設定.リスト参照地域())
        Finally
            窓.Close()
        End Try
    End Sub

End Class
