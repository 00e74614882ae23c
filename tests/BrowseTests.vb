''' <summary>Browsing the stand-in site in tabs (jobs 3 to 7, 10, 13, 17) and the CTAG.SET reader.</summary>
Public Class ブラウズテスト

    ''' <summary>
    ''' Page object of the selected tab, as 取得現在ホムペ gives it; tests compare it by reference to tell
    ''' a reload, which yields a new object, from no change.
    ''' </summary>
    Private Shared Function 現在(窓 As alraro.FMmain) As alraro.ホムペクラス
        Return 窓.取得現在ホムペ()
    End Function

    ''' <summary>
    ''' Address the selected tab's browser shows; the waits compare it exactly with サイトアドレス() plus a
    ''' path, so a trailing slash matters, e.g. the board reached by 登る ends in "bid=301" with none.
    ''' </summary>
    Private Shared Function 表示中(窓 As alraro.FMmain) As String
        Return 窓.取得現在ブラウザ().ブラ表示中のアドレス()
    End Function

    ''' <summary>
    ''' 起動 with the site writes a CTAG.SET naming it, so the first checks show that file was read,
    ''' while a tag it leaves out keeps the value a new タグアドクラス has. A TAG.SET beside it changes
    ''' nothing; once CTAG.SET is gone TAG.SET is read; with neither file the built-in address
    ''' remains.
    ''' </summary>
    <Fact>
    Public Sub CTAG_SETはTAG_SETより先に読まれどちらもなければ組込みの値のまま()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            Assert.Equal(サイトアドレス(), alraro.共通.モジュタグ.アド00爆サイアドレス)
            Assert.Equal(New alraro.タグアドクラス().タグ09判定HTM解析タグレスあり, alraro.共通.モジュタグ.タグ09判定HTM解析タグレスあり)
            Dim 設定 As String = alraro.宣言.パス_ファイル_マイドキュ内_設定保存先()
            ' TAG.SET is written in shift_jis like the CTAG.SET from サイト準備, with only the address
            ' tag set.
            File.WriteAllText(Path.Combine(設定, "TAG.SET"), "<タグアドクラス><アド00爆サイアドレス>http://tag.example/</アド00爆サイアドレス></タグアドクラス>", Text.Encoding.GetEncoding("shift_jis"))
            窓.コマンドタグファイル読込()
            Assert.Equal(サイトアドレス(), alraro.共通.モジュタグ.アド00爆サイアドレス)
            File.Delete(Path.Combine(設定, "CTAG.SET"))
            窓.コマンドタグファイル読込()
            Assert.Equal("http://tag.example/", alraro.共通.モジュタグ.アド00爆サイアドレス)
            File.Delete(Path.Combine(設定, "TAG.SET"))
            ' Reset before the last read, so the value checked can only come from a new タグアドクラス
            ' and not from the earlier TAG.SET read.
            alraro.共通.モジュタグ = New alraro.タグアドクラス
            窓.コマンドタグファイル読込()
            Assert.Equal("https://bakusai.com/", alraro.共通.モジュタグ.アド00爆サイアドレス)
        Finally
            窓.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each kind of site page goes to its own list: the region top for acode 7 is swapped for that
    ''' region's menu before it is shown, the board page fills the board list and the thread page
    ''' the thread list.
    ''' </summary>
    <Fact>
    Public Sub サイトの頁は種類ごとの履歴に入り地域トップは地域メニューに切り替わる()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            アドレス入力(窓, サイトアドレス() & "areatop/acode=7/")
            待つ(Function() 窓.俺の設定.リスト参照地域().Count = 1 AndAlso 表示中(窓) = サイトアドレス() & "areamenu/acode=7/")
            アドレス入力(窓, サイトアドレス() & "thr_tl/acode=7/ctgid=103/bid=301/")
            待つ(Function() 窓.俺の設定.リスト参照掲示板().Count = 1)
            スレッドテスト.スレッドを開く(窓, "6001", "大阪の天気スレ")
            Assert.Equal("大阪の天気スレ", 窓.俺の設定.リスト参照スレッド()(0).タイトル)
            Assert.Equal("大阪雑談", 窓.俺の設定.リスト参照掲示板()(0).タイトル)
            Assert.Equal("関西の掲示板", 窓.俺の設定.リスト参照地域()(0).タイトル)
            ' Every page opened also lands in the web history: region, board and thread make
            ' three.
            Assert.Equal(3, 窓.俺の設定.リスト参照ウェブ履歴().Count)
            ' The tab text joins the thread title, the board title and the site name with " - ".
            Assert.Equal("大阪の天気スレ - 大阪雑談 - 爆サイ", 窓.T窓タブ.SelectedTab.Text)
        Finally
            窓.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Raises the TabControl's protected OnMouseMove and then OnMouseDown through reflection, so
    ''' the control handles a left press at that point as if from the mouse; the type array picks
    ''' the overload taking MouseEventArgs.
    ''' </summary>
    Private Shared Sub タブをマウスで押す(窓 As alraro.FMmain, 位置 As Point)
        Dim 呼ぶ = Sub(名前 As String, 引数 As Object) GetType(Control).GetMethod(名前, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(窓.T窓タブ, {引数})
        呼ぶ("OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 位置.X, 位置.Y, 0))
        呼ぶ("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 位置.X, 位置.Y, 0))
    End Sub

    <Fact>
    Public Sub 追加タブで開き戻る進む更新しバツと閉じるボタンで閉じる()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            窓.T窓タブ.SelectedTab = 窓.TP0
            タブをマウスで押す(窓, 窓.T窓タブ.GetTabRect(1).Location + New Size(5, 5))
            ' With TP0 selected, the press just inside the tab at index 1 added a tab: two tab
            ' pages became three.
            Assert.Equal(3, 窓.T窓タブ.TabPages.Count)
            待つ(Function() 窓.取得現在ブラウザ().表示準備完了 AndAlso 表示中(窓) = サイトアドレス())
            Dim ブラ = 窓.取得現在ブラウザ()
            アドレス入力(窓, サイトアドレス() & "areamenu/acode=3/")
            待つ(Function() 表示中(窓) = サイトアドレス() & "areamenu/acode=3/")
            クリック(ブラ.Button2)
            待つ(Function() 表示中(窓) = サイトアドレス())
            クリック(ブラ.Button3)
            待つ(Function() 表示中(窓) = サイトアドレス() & "areamenu/acode=3/")
            ' Button2, Button3 and Button4 go back, forward and reload; the reload is seen as a
            ' new page object with the same 一般アドレス.
            Dim 前 = 現在(窓)
            クリック(ブラ.Button4)
            待つ(Function() 現在(窓) IsNot 前 AndAlso 現在(窓).一般アドレス() = 前.一般アドレス())

            ' A press 10 pixels in from the top right corner of the selected tab hits its close
            ' cross, leaving two tab pages and one browser in 窓リスト.
            Dim 枠 As Rectangle = 窓.T窓タブ.GetTabRect(窓.T窓タブ.SelectedIndex)
            タブをマウスで押す(窓, New Point(枠.Right - 10, 枠.Top + 10))
            Assert.Equal(2, 窓.T窓タブ.TabPages.Count)
            Assert.Equal(1, 窓.窓リスト.Count)
            窓.T窓タブ.SelectedIndex = 0
            クリック(窓.取得現在ブラウザ().Button1)
            ' Button1 of the browser at index 0 closed the last browser tab; the one tab page left
            ' holds no browser.
            Assert.Equal(1, 窓.T窓タブ.TabPages.Count)
            Assert.Empty(窓.窓リスト)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 準備前のタブで打ったアドレスは準備後に開きスキームのないアドレスはメッセージだけ()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            窓.デフォルト窓追加()
            Dim ブラ = 窓.取得現在ブラウザ()
            Assert.False(ブラ.表示準備完了)
            アドレス入力(窓, サイトアドレス() & "areamenu/acode=3/")
            待つ(Function() ブラ.表示準備完了 AndAlso 表示中(窓) = サイトアドレス() & "areamenu/acode=3/")
            アドレス入力(窓, "localhost")
            待つ(Function() 表示メッセージ.Count = 1)
            ' An address without a scheme only brings this message; the tab keeps showing the
            ' region menu.
            Assert.Equal("アドレスが正しくありません", 表示メッセージ(0))
            Assert.Equal(サイトアドレス() & "areamenu/acode=3/", 表示中(窓))
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 登るはスレッドから板と地域メニューを経てトップへ地域選択はトップを出す()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            スレッドテスト.スレッドを開く(窓, "6001", "大阪の天気スレ")
            Dim 登る = 窓.取得現在ブラウザ().Button6
            ' Each press of 登る goes one level up: thread to its board, board to the region menu
            ' with the category, then the site top; these addresses end without a slash, and the
            ' top is the bare サイトアドレス().
            For Each 行先 In {"thr_tl/acode=7/ctgid=103/bid=301", "areamenu/acode=7/ctgid=103", ""}
                クリック(登る)
                待つ(Function() 表示中(窓) = サイトアドレス() & 行先)
            Next
            スレッドテスト.スレッドを開く(窓, "6002", "大阪の天気スレ２")
            クリック(窓.ToolStripButton1)
            待つ(Function() 表示中(窓) = サイトアドレス())
            ' ToolStripButton1 shows the top in the current tab, so the count stays two.
            Assert.Equal(2, 窓.T窓タブ.TabPages.Count)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 保存した頁を出したタブでも打ったアドレスや登るで開いた頁がタブの頁になる()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            ' Shows the selected tab's saved page with ToolStripButton8 and waits until the
            ' browser shows that page's ファイルパスHTM file.
            Dim 保存頁を出す = Sub()
                                  クリック(窓.ToolStripButton8)
                                  待つ(Function() 窓.取得現在ブラウザ().現在表示中のHTMファイルパス() = 現在(窓).ファイルパスHTM())
                              End Sub
            スレッドテスト.スレッドを開く(窓, "6001", "大阪の天気スレ")
            保存頁を出す()
            スレッドテスト.スレッドを開く(窓, "5001", "東京のラーメン屋を語ろう")
            ' StartsWith, since the tab text adds the board and site names after the thread title.
            Assert.StartsWith("東京のラーメン屋を語ろう", 窓.T窓タブ.SelectedTab.Text)
            保存頁を出す()
            ' From the saved page of the second thread, 登る follows that thread's board and region
            ' 3, not the first thread's, so the tab's page was replaced by the one opened.
            For Each 行先 In {"thr_tl/acode=3/ctgid=104/bid=202", "areamenu/acode=3/ctgid=104"}
                クリック(窓.取得現在ブラウザ().Button6)
                待つ(Function() 表示中(窓) = サイトアドレス() & 行先)
            Next
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 星とお気に追加と巡回に追加はスレッドでなければ巡回に入れない()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            スレッドテスト.スレッドを開く(窓, "6001", "大阪の天気スレ")
            クリック(窓.取得現在ブラウザ().Button5)
            クリック(窓.ToolStripButton13)
            アドレス入力(窓, サイトアドレス() & "thr_tl/acode=7/ctgid=103/bid=301/")
            待つ(Function() 現在(窓).タイトル = "大阪雑談")
            クリック(窓.ToolStripButton13)
            クリック(窓.ToolStripButton12)
            ' Only one refusal, for adding the board page to the patrol list; the favourites take
            ' both the thread and the board.
            Assert.Equal({"スレッドではありません"}, 表示メッセージ)
            Assert.Equal({"大阪の天気スレ"}, 窓.俺の設定.リスト参照巡回().Select(Function(h) h.タイトル))
            Assert.Equal({"大阪の天気スレ", "大阪雑談"}, 窓.俺の設定.リスト参照お気に().Select(Function(h) h.タイトル))
            ' The favourites tree is rebuilt at once: the board is the second node under the first
            ' root.
            Assert.Equal("大阪雑談", 窓.TVお気に.Nodes(0).Nodes(1).Text)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 画面更新はレス数を戻しツリーを作り直し今のタブを読み直す()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            ' The res count is cleared by hand below, so after 画面更新 the node text "(4)…" shows it
            ' was taken again from the downloaded thread.
            Dim スレ = スレッドテスト.スレッドを開く(窓, "6003", "大阪の天気スレ３")
            クリック(窓.ToolStripButton8)
            クリック(窓.ToolStripButton12)
            スレ.ノン尻レス数 = 0
            窓.デフォルト窓追加()
            待つ(Function() 窓.取得現在ブラウザ().表示準備完了 AndAlso 現在(窓).タイトル = "爆サイ.com")
            ' Kept to see that 画面更新 reads the current tab again, which gives a new page object.
            Dim 前 = 現在(窓)
            クリック(窓.ToolStripButton23)
            Assert.Equal("(4)大阪の天気スレ３", 窓.TVお気に.Nodes(0).Nodes(0).Text)
            待つ(Function() 現在(窓) IsNot 前)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 巡回実行は巡回リストのスレッドを新しいタブで開いてダウンロードする()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            ' A thread not opened before, built straight from its address with the title the tab
            ' will show.
            Dim 巡回 As New alraro.ホムペクラス(スレッドアドレス("7", "103", "301", "6003"), "巡回スレ")
            窓.俺の設定.追加巡回(巡回)
            クリック(窓.ToolStripButton22)
            ' True right after the click, so the patrol download ends before the click returns.
            Assert.True(巡回.履歴あります())
            Assert.Equal(3, 窓.T窓タブ.TabPages.Count)
            ' The patrol opens the thread in a new tab titled with the list entry's title and
            ' switches TCタブ to index 2.
            Assert.Equal("巡回スレ", 窓.T窓タブ.SelectedTab.Text)
            Assert.Equal(2, 窓.TCタブ.SelectedIndex)
            待つ(Function() 窓.取得現在ブラウザ().表示準備完了 AndAlso 窓.取得現在ブラウザ().現在表示中のHTMファイルパス() = 巡回.ファイルパスHTM())
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub スレッド検索は検索エンジンの結果を新しいタブに出す()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            窓.TB内ぐぐる.Text = "天気"
            クリック(窓.Button2)
            Assert.Equal(3, 窓.T窓タブ.TabPages.Count)
            待つ(Function() 窓.取得現在ブラウザ().表示準備完了 AndAlso 表示中(窓).StartsWith("http://localhost:"))
            Assert.Contains("/search?q=", 表示中(窓))
            ' ExecuteScriptAsync returns a Task; 待つ polls it so the message loop keeps running
            ' while the script answers.
            Dim 頁 = 窓.取得現在ブラウザ().Wブラ.ExecuteScriptAsync("document.documentElement.outerHTML")
            待つ(Function() 頁.IsCompleted)
            ' Splitting on the title gives one more piece than it occurs: four pieces mean three
            ' hits.
            Assert.Equal(3, 頁.Result.Split({"大阪の天気スレ"}, StringSplitOptions.None).Length - 1)
        Finally
            窓.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Starting and closing the program once leaves the settings file that the child process must
    ''' delete.
    ''' </summary>
    <Fact>
    Public Sub 設定初期化は設定ファイルを消してプログラムを終える()
        起動().Close()
        Dim 設定ファイル As String = alraro.宣言.パス_ファイル_マイドキュ内_爆設定保存先()
        Assert.True(File.Exists(設定ファイル))
        ' 設定初期化 ends the process, so it runs in a child mono process on this assembly, where
        ' テスト補助.Main answers the confirmation with Yes; the path is quoted in case it has spaces.
        Using 子 = Process.Start(New ProcessStartInfo("mono", """" & GetType(ブラウズテスト).Assembly.Location & """ 設定初期化") With {.UseShellExecute = False})
            ' Fails unless the child ends within 60 seconds.
            Assert.True(子.WaitForExit(60000))
        End Using
        Assert.False(File.Exists(設定ファイル))
    End Sub

End Class
