' Holds the main form's commands: context-menu, toolbar and button events forward to command
' methods that act on the selected tab's page, the page or group last clicked in the tree, or the
' settings object 俺の設定, and most of them finish by redrawing the lists with 画面更新コントロール. The
' current browser is found by matching the selected tab's ToolTipText against each browser's 識別ID
' in 窓リスト, and most page commands start from that lookup. Downloading reads a thread's pages one
' second apart, saves the thread and reloads the view from its saved HTML. Searching gathers
' threads from the current tab, a thread dialog or chosen groups, keeps a deep copy for re-search,
' and writes the results to a time-stamped Shift_JIS HTML file shown in a new window.
Partial Public Class FMmain
    Inherits System.Windows.Forms.Form


#Region "リストコマンド"

    ''' <summary>
    ''' Adds the tree-clicked page to favourites, then selects side tab 1 so the updated list is in
    ''' view; nothing happens when no page was clicked.
    ''' </summary>
    Sub CMSから追加お気に()
        If IsNothing(一時ツリークリックホムペ) = True Then Exit Sub
        俺の設定.追加お気に(一時ツリークリックホムペ)
        TCタブ.SelectedIndex = 1

        画面更新コントロール()
    End Sub

    ''' <summary>
    ''' Lets the user pick groups and adds the clicked page to each one; cancelling or choosing none
    ''' shows a message and changes nothing.
    ''' </summary>
    Sub CMSから追加グループ()
        If IsNothing(一時ツリークリックホムペ) = True Then Exit Sub
        Dim ダイアログ = New グループ選択ダイアログ(俺の設定)
        ダイアログ.ShowDialog()
        If ダイアログ.決定しました = False Then
            MsgBox("キャンセルされました")
            Exit Sub
        End If
        If ダイアログ.決定グループリスト.Count < 1 Then
            MsgBox("グループが選ばれませんでした")
            Exit Sub
        End If
        For Each グル In ダイアログ.決定グループリスト
            グル.ホムペ追加(一時ツリークリックホムペ)
        Next

        TCタブ.SelectedIndex = 0
        画面更新コントロール()
    End Sub

    ''' <summary>
    ''' Unlike ツールから追加巡回, this path does not check that the page is a thread before adding it to the
    ''' patrol list.
    ''' </summary>
    Sub CMSから追加巡回()

        If IsNothing(一時ツリークリックホムペ) = True Then Exit Sub
        俺の設定.追加巡回(一時ツリークリックホムペ)

        画面更新コントロール()
    End Sub

    Sub CMSから要素削除()

        If IsNothing(一時ツリークリックホムペ) = True Then Exit Sub

        ' 一時どのリスト records which list the click came from, so the page is removed only from that
        ' list; any kind not named here falls to the favourites removal.
        Select Case 一時どのリスト
            Case 宣言.リスト種別.巡回
                俺の設定.リスト削除巡回(一時ツリークリックホムペ)
            Case 宣言.リスト種別.スレッド
                俺の設定.リスト削除スレッド(一時ツリークリックホムペ)
            Case 宣言.リスト種別.ウェブ履歴
                俺の設定.リスト削除ウェブ履歴(一時ツリークリックホムペ)
            Case 宣言.リスト種別.地域
                俺の設定.リスト削除板(一時ツリークリックホムペ)
            Case 宣言.リスト種別.グループ
                俺の設定.リスト削除グループ(一時ツリークリックホムペ)
            Case Else
                俺の設定.リスト削除お気に(一時ツリークリックホムペ)
        End Select
        画面更新コントロール()

    End Sub


    ''' <summary>
    ''' Removes the clicked group itself, not one page inside a group.
    ''' </summary>
    Sub CMSコマンドグループ削除()

        If IsNothing(一時ツリークリックグループ) = True Then Exit Sub
        俺の設定.リスト削除グループ本体(一時ツリークリックグループ)

        画面更新コントロール()

    End Sub


    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        コマンドダウンロード()
    End Sub

#End Region

#Region "画面上部コマンド"

    ''' <summary>
    ''' Mails the shown HTML file of every open browser and counts only sends whose status equals
    ''' 成功. Without a past successful test send, the mail setup dialog opens instead and nothing is
    ''' sent.
    ''' </summary>
    Sub コマンド全ブラウザをメール送信()
        If 俺の設定.判定送信テスト成功済み = False Then
            コマンドメールの初期設定する()
            Exit Sub
        End If
        ' The bar starts at 2 and gains one per browser, so with 3 browsers Maximum is 6 and the
        ' loop ends at 5 before the jump to Maximum; the +3 keeps Value below Maximum.
        PBプログレス.Maximum = 窓リスト.Count + 3
        PBプログレス.Value = 2
        PBプログレス.Visible = True
        ' Refresh paints the bar before the loop runs on the UI thread.
        Me.Refresh()
        Dim カウント As Integer = 0
        For Each ブラ In 窓リスト
            PBプログレス.Value += 1
            Dim タイトル = ブラ.現在表示中のHTMタイトル
            Dim パス = ブラ.現在表示中のHTMファイルパス
            ' Browsers whose file is missing are skipped and not counted, so the final message can
            ' report fewer mails than browsers.
            If 標準.判定_ファイルは存在します(パス) = True Then
                System.Console.WriteLine(パス)
                System.Console.WriteLine("ファイルが存在するので送信します")
                Dim ステータス = ウェブクラス.メールHTML送信(タイトル, パス, 俺の設定)
                If ステータス = "成功" Then
                    カウント += 1
                    System.Console.WriteLine(ステータス)
                Else
                    System.Console.WriteLine("成功ではない")
                End If
            Else
                System.Console.WriteLine(パス)
                System.Console.WriteLine("ファイルが存在しないるので送信しません")

            End If

        Next
        PBプログレス.Value = PBプログレス.Maximum
        MsgBox(カウント & "　通のメール送信を完了しました")
        PBプログレス.Visible = False
    End Sub


    ''' <summary>
    ''' Walks 窓リスト comparing 識別ID; returns the first match, or Nothing when no browser matches. The
    ''' result is untyped, so callers assign it to Wブラウザコントロール.
    ''' </summary>
    Friend Function 取得ブラウザ番号から(番号 As String)
        For Each ブラ In 窓リスト
            If ブラ.識別ID = 番号 Then Return ブラ
        Next
        Return Nothing
    End Function

    Friend Function 取得現在ブラウザ() As Wブラウザコントロール
        ' The selected tab's ToolTipText holds the browser ID, which is how tabs are tied to
        ' browsers; this needs a tab to be selected.
        Dim 番号 As String = T窓タブ.SelectedTab.ToolTipText
        Dim ブラ As Wブラウザコントロール = 取得ブラウザ番号から(番号)
        Return ブラ
    End Function

    ''' <summary>
    ''' Returns the current browser's カレントホムペ, or Nothing when no browser matches the tab.
    ''' </summary>
    Friend Function 取得現在ホムペ()
        Dim ブラ As Wブラウザコントロール = 取得現在ブラウザ()
        If IsNothing(ブラ) Then Return Nothing
        Return ブラ.カレントホムペ
    End Function


    Sub ツールから追加お気に()
        Dim ホムペ As ホムペクラス = 取得現在ホムペ()
        If IsNothing(ホムペ) = True Then
            MsgBox("ページが見つかりません")
            Beep()
            Exit Sub
        End If

        俺の設定.追加お気に(ホムペ)

        画面更新コントロール()
    End Sub



    ''' <summary>
    ''' Only thread pages may join the patrol list; other pages are refused with a message and a
    ''' beep.
    ''' </summary>
    Sub ツールから追加巡回()
        Dim ホムペ As ホムペクラス = 取得現在ホムペ()

        If IsNothing(ホムペ) = True Then
            MsgBox("ページが見つかりません")
            Beep()
            Exit Sub
        End If

        If Not ホムペ.スレッドです Then
            MsgBox("スレッドではありません")
            Beep()
            Exit Sub
        End If

        俺の設定.追加巡回(ホムペ)

        画面更新コントロール()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs)
        コマンド地域メニュー表示()
    End Sub

    Sub コマンドトップ表示()
        Dim アドレス = 共通.モジュタグ.アド00爆サイアドレス
        ブラウザ指定アドレスを表示(アドレス)


    End Sub


    ''' <summary>
    ''' An empty address means the page has no such menu, so nothing is opened; the same rule holds
    ''' for the board menu and 取得登るアドレス below.
    ''' </summary>
    Sub コマンド地域メニュー表示()
        Dim ホムペ As ホムペクラス = 取得現在ホムペ()
        If IsNothing(ホムペ) = True Then Exit Sub
        Dim アドレス = ホムペ.アドレス地域メニュー
        If アドレス = "" Then Exit Sub
        ブラウザ指定アドレスを表示(アドレス)

    End Sub

    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs)
        コマンド掲示板表示()
    End Sub

    Sub コマンド掲示板表示()
        Dim ホムペ As ホムペクラス = 取得現在ホムペ()
        If IsNothing(ホムペ) = True Then Exit Sub
        Dim アドレス = ホムペ.アドレス掲示板メニュー
        If アドレス = "" Then Exit Sub
        ブラウザ指定アドレスを表示(アドレス)

    End Sub

    ''' <summary>
    ''' Works on the page of the selected tab; the address comes from that page's 取得登るアドレス.
    ''' </summary>
    Sub ブラウザ登るイベント実行(識別ID As String)
        Dim ホムペ As ホムペクラス = 取得現在ホムペ()
        If IsNothing(ホムペ) = True Then Exit Sub
        Dim アドレス = ホムペ.取得登るアドレス
        If アドレス = "" Then Exit Sub
        ブラウザ指定アドレスを表示(アドレス)
    End Sub


    ''' <summary>
    ''' Brings the current thread up to date, saves it as HTML and binary, and reloads the tab from
    ''' the saved file.
    ''' </summary>
    Sub コマンドダウンロード()
        Dim ホムペ As ホムペクラス = 取得現在ホムペ()
        If IsNothing(ホムペ) = True Then
            MsgBox("ページが見つかりません")
            Beep()
            Exit Sub
        End If

        If Not ホムペ.スレッドです Then
            MsgBox("スレッドではありません")
            Beep()
            Exit Sub
        End If

        Dim 現在スレ = ホムペ.取得スレッドをセット

        ' A thread already at 1000 responses is not fetched again, only re-saved and re-shown;
        ' otherwise ノン尻レス数 records how many responses are now held.
        If 現在スレ.取得済レス番号 < 1000 Then
            コマンドスレッド読込(現在スレ)
            ホムペ.ノン尻レス数 = 現在スレ.取得済レス番号
        End If


        現在スレ.HTMLファイル保存()
        現在スレ.バイナリ保存()

        ブラウザHTMを表示(現在スレ.ファイルパスHTMロード直後, 現在スレ)
        画面更新ウェブ表示後(T窓タブ.SelectedTab.ToolTipText, ホムペ)
    End Sub

    ''' <summary>
    ''' Reads pages from 開始ページ up to 20 with ページ読込, whose result 1 means go on, 2 means stop, and
    ''' anything else is an error.
    ''' </summary>
    Sub コマンドスレッド読込(ByRef 仮スレッド As スレッドクラス)
        ' Maximum 22 fits Value = P + 1 for P up to 20, so the bar never passes 21.
        PBプログレス.Maximum = 22
        PBプログレス.Value = 1
        PBプログレス.Visible = True

        Dim 開始ページ As Integer = 仮スレッド.開始ページ()
        System.Console.WriteLine("開始ページ" & 開始ページ)

        For P = 開始ページ To 20
            PBプログレス.Value = P + 1
            ' A one-second pause separates requests but not before the first, so reading pages 1
            ' to 5 waits about four seconds in total.
            If P <> 開始ページ Then
                System.Threading.Thread.Sleep(1000)
            End If

            Dim 結果 As Integer = 仮スレッド.ページ読込(P)

            Select Case 結果

                Case 1

                Case 2
                    Exit For
                Case Else
                    ' On an error the user may wipe the log and responses and start over; the
                    ' recursive call begins again from whatever 開始ページ now returns, and Exit Sub
                    ' leaves the history entry and hiding the bar to that inner call.
                    Dim 返事 = MsgBox("ページ取得中にエラーが発生しました、" & vbCrLf & "全スレッドを再読み込みしてもよろしいですか？", MsgBoxStyle.YesNo, "確認")
                    If 返事 = vbYes Then
                        仮スレッド.ログ削除()
                        仮スレッド.レス初期化()
                        コマンドスレッド読込(仮スレッド)
                        Exit Sub
                    Else
                        ' Declining keeps the pages read so far, and the thread still goes into
                        ' the download history below.
                        MsgBox("処理を中断します")
                        Exit For
                    End If


            End Select
        Next

        俺の設定.履歴追加ダウンロード(仮スレッド)

        PBプログレス.Visible = False

    End Sub


    ''' <summary>
    ''' Deletes every file in the folder from 宣言.パス_フォルダ_マイドキュ内_HTML保存先, the same folder search
    ''' results are written to.
    ''' </summary>
    Private Sub ファイルコマンドHTMフォルダ内を削除()
        Dim フォルダパス As String = 宣言.パス_フォルダ_マイドキュ内_HTML保存先()
        FSOクラス.フォルダ内全ファイル削除(フォルダパス)
    End Sub


    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        コマンド別ブラウザで開く()
    End Sub

    ''' <summary>
    ''' Prefers a thread's saved HTML file, handed to the shell so the system's default program
    ''' opens it; a non-thread page, a thread with no object or a missing file falls back to the
    ''' page's web address.
    ''' </summary>
    Sub コマンド別ブラウザで開く()
        Dim ブラ As Wブラウザコントロール = 取得現在ブラウザ()
        If IsNothing(取得現在ブラウザ()) = True Then Exit Sub
        Dim ホムペ As ホムペクラス = ブラ.カレントホムペ
        If IsNothing(ホムペ) = True Then Exit Sub
        If ホムペ.スレッドです Then
            Dim スレ = ホムペ.取得既存スレッド
            If IsNothing(スレ) = False Then
                Dim スレパス As String = スレ.ファイルパスHTMロード直後
                If 標準.判定_ファイルは存在します(スレパス) = True Then
                    Process.Start(スレパス)
                    Exit Sub
                End If
            End If
        End If
        Dim アドレス As String = ホムペ.一般アドレス()
        Process.Start(アドレス)
    End Sub

    ''' <summary>
    ''' Returns the current tab's thread, or Nothing for no browser, no page or a non-thread page.
    ''' </summary>
    Friend Function 現在スレッド() As スレッドクラス
        Dim ブラ As Wブラウザコントロール = 取得現在ブラウザ()
        If IsNothing(取得現在ブラウザ()) = True Then Return Nothing

        Dim ホムペ As ホムペクラス = ブラ.カレントホムペ
        If IsNothing(ホムペ) = True Then Return Nothing
        If ホムペ.スレッドです() Then
            Dim スレ As スレッドクラス = ホムペ.取得既存スレッド()
            Return スレ
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' An empty string stands for no browser; the mail command then fails its file-exists check and
    ''' stops.
    ''' </summary>
    Friend Function 表示中ブラのタイトル() As String
        Dim ブラ As Wブラウザコントロール = 取得現在ブラウザ()
        If IsNothing(ブラ) = True Then Return ""
        Return ブラ.現在表示中のHTMタイトル
    End Function

    Friend Function 表示中ブラのファイルパス() As String
        Dim ブラ As Wブラウザコントロール = 取得現在ブラウザ()
        If IsNothing(ブラ) = True Then Return ""
        Return ブラ.現在表示中のHTMファイルパス
    End Function

#Region "コマンドメール"

    Friend Sub コマンドメールの初期設定する()
        呼出コマンドメール設定ダイアログ()
    End Sub


    ''' <summary>
    ''' Mails the current tab's shown HTML file, requiring a past successful test send like the
    ''' all-browser version; a missing file beeps, hides the bar and stops.
    ''' </summary>
    Sub コマンドメールHTML送信今スレ()
        If 俺の設定.判定送信テスト成功済み = False Then
            コマンドメールの初期設定する()
            Exit Sub
        End If
        Dim スレッド As スレッドクラス = 現在スレッド()
        PBプログレス.Maximum = 5
        PBプログレス.Value = 2
        PBプログレス.Visible = True
        Me.Refresh()

        Dim タイトル = 表示中ブラのタイトル()
        Dim パス = 表示中ブラのファイルパス()

        If 標準.判定_ファイルは存在します(パス) = False Then
            Beep()
            System.Console.WriteLine("メール送ろうとしたがファイルが存在しないので終了")
            PBプログレス.Visible = False
            Exit Sub
        End If

        PBプログレス.Value = 3

        Dim ステータス = ウェブクラス.メールHTML送信(タイトル, パス, 俺の設定)
        If ステータス = "成功" Then
            System.Console.WriteLine("現在のページはメールできません")
        Else
            System.Console.WriteLine(ステータス)
        End If



        PBプログレス.Value = 5
        PBプログレス.Visible = False
        Me.Refresh()
    End Sub


#End Region


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        コマンドぐぐる内部窓()
    End Sub

    Private Sub ToolStripButton17_Click(sender As Object, e As EventArgs) Handles ToolStripButton17.Click
        コマンドぐぐるタイトル外部窓()

    End Sub

    ''' <summary>
    ''' The box text plus a fixed keyword is URL-encoded onto the search prefix and opened in a new
    ''' internal window; an empty box does nothing.
    ''' </summary>
    Private Sub コマンドぐぐる内部窓()

        Dim 検索文字 As String = TB内ぐぐる.Text & " 爆サイ"
        If TB内ぐぐる.Text = "" Then Exit Sub
        Dim アドレス As String = 共通.モジュタグ.アド16ぐぐる & System.Web.HttpUtility.UrlEncode(検索文字)
        ブラウザ指定アドレスを新窓で表示(アドレス)

    End Sub

    ''' <summary>
    ''' Searches the current page's title through the shell in the system's default browser; a page
    ''' with an empty title does nothing.
    ''' </summary>
    Private Sub コマンドぐぐるタイトル外部窓()

        Dim ホムペ As ホムペクラス = 取得現在ホムペ()
        If IsNothing(ホムペ) = True Then Exit Sub
        If Not (ホムペ.タイトル = "") Then

            Process.Start(共通.モジュタグ.アド16ぐぐる & System.Web.HttpUtility.UrlEncode(ホムペ.タイトル))
        End If

    End Sub

#End Region

    Private Sub FMmain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        画面更新リサイズ()
    End Sub


#Region "ヲペレいしょん"


    Private Sub TB内ぐぐる_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TB内ぐぐる.KeyPress
        ' Handled marks the Enter key as consumed so the text box does not process it further.
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Enterが押されていた時の処理
            e.Handled = True
            コマンドぐぐる内部窓()
        End If
    End Sub


#End Region


    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        リストコマンド削除ウェブ履歴()

    End Sub


    ''' <summary>
    ''' All web history is cleared only after a Yes answer; the thread history command below follows
    ''' the same rule.
    ''' </summary>
    Sub リストコマンド削除ウェブ履歴()
        Dim 心 = MsgBox("履歴を削除しますか？", MsgBoxStyle.YesNo, "確認")
        If 心 = vbYes Then
            俺の設定.リスト全削除ウェブ履歴()
            画面更新コントロール()
        End If
    End Sub

    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        リストコマンド削除スレッド()
    End Sub

    Sub リストコマンド削除スレッド()
        Dim 心 = MsgBox("スレッド履歴を削除しますか？", MsgBoxStyle.YesNo, "確認")
        If 心 = vbYes Then
            俺の設定.リスト全削除スレッド()
            画面更新コントロール()
        End If
    End Sub

    Private Sub ToolStripButton19_Click(sender As Object, e As EventArgs)
        リストコマンドレス数表示()

    End Sub
#Region "検索実行"

    ''' <summary>
    ''' Refreshes the response counts of loaded threads in the settings, then redraws.
    ''' </summary>
    Sub リストコマンドレス数表示()
        俺の設定.読込済スレッドのレス数更新()
        画面更新コントロール()
    End Sub

    ''' <summary>
    ''' Searches threads picked in a dialog preloaded with the previous search's threads; only pages
    ''' with history and a thread object are kept, so a pick with none of them ends at the
    ''' no-threads message.
    ''' </summary>
    Sub コマンド検索実行ダウンロードから()

        Dim スレッドリスト As New List(Of スレッドクラス)
        Dim ダイアログ = New スレッド選択ダイアログ(俺の設定)
        ダイアログ.セット履歴(検索スレッドリスト前回分)

        ダイアログ.ShowDialog()
        If ダイアログ.決定しました = False Then
            MsgBox("キャンセルされました")
            Exit Sub
        End If
        If ダイアログ.決定ホムペリスト.Count < 1 Then
            MsgBox("スレッドが選ばれませんでした")
            Exit Sub
        End If
        For Each ホム In ダイアログ.決定ホムペリスト
            If ホム.履歴あります = True Then
                Dim スレ = ホム.取得スレッドをセット()
                If IsNothing(スレ) = False Then
                    スレッドリスト.Add(スレ)
                End If
            End If
        Next

        検索実行共通処理(スレッドリスト)

    End Sub
    ''' <summary>
    ''' Reruns the last thread list with the current search words; nothing happens before any search
    ''' has run.
    ''' </summary>
    Sub コマンド再検索()
        If IsNothing(検索スレッドリスト前回分) = True Then Exit Sub
        検索実行共通処理(検索スレッドリスト前回分)
    End Sub

    ''' <summary>
    ''' Searches only the current tab's thread; a non-thread tab passes an empty list, which ends at
    ''' the no-threads message.
    ''' </summary>
    Sub コマンド検索実行()
        Dim スレッドリスト As New List(Of スレッドクラス)
        Dim スレ As スレッドクラス = 現在スレッド()
        If Not IsNothing(スレ) Then
            スレッドリスト.Add(スレ)
        End If

        検索実行共通処理(スレッドリスト)

    End Sub

#End Region

#Region "検索実行共通処理"

    ''' <summary>
    ''' A deep copy is stored so that re-search replays the same threads even if the caller's list
    ''' changes later; re-search is enabled here, before the count check, so an empty search still
    ''' turns it on.
    ''' </summary>
    Sub 検索実行共通処理(検索スレッドリスト As List(Of スレッドクラス))

        If IsNothing(検索スレッドリスト) = True Then Exit Sub
        B再検索.Enabled = True
        検索スレッドリスト前回分 = 拡張.深コピ(Of List(Of スレッドクラス))(検索スレッドリスト)


        System.Console.WriteLine("コマンド検索実行に入りました")

        Dim 必ず As String = TBあんど.Text
        Dim いずれか As String = TBいずれか.Text
        Dim 除外 As String = TB除外.Text
        ' Each box is split into words by 共通.取得検索文字列リスト, giving the must-contain, any-of and
        ' exclude lists.
        Dim 必ずのリスト As List(Of String) = 共通.取得検索文字列リスト(必ず)
        Dim いずれかのリスト As List(Of String) = 共通.取得検索文字列リスト(いずれか)
        Dim 除外のリスト As List(Of String) = 共通.取得検索文字列リスト(除外)
        Dim タイト As String = 必ず & "(or）" & いずれか & "(not）" & 除外 & "）"

        System.Console.WriteLine("検索スレッドリスト.Count" & 検索スレッドリスト.Count)

        If IsNothing(検索スレッドリスト) Then
            MsgBox("検索スレッドがありません")
            Exit Sub
        End If

        If 検索スレッドリスト.Count < 1 Then
            MsgBox("検索スレッドがありません")
            Exit Sub
        End If
        System.Console.WriteLine("検索スレッドリスト.Count" & 検索スレッドリスト.Count)
        Dim 記事 As String

        記事 = 共通.モジュタグ.タグ02HTMLヘッダー1 _
                & 共通.モジュタグ.タグ13タイトル前 _
                & "【検索】" & タイト _
                & 共通.モジュタグ.タグ14タイトル後 _
                & 共通.モジュタグ.タグ03HTMLヘッダー2 _
                & 共通.モジュタグ.タグ15タイトル用前 _
                & 標準.今の日時 _
                & "の検索結果" _
                & 共通.モジュタグ.タグ16タイトル用後

        記事 = 記事 & "<p>★★★★★★★★★★★★★★★★★★★</p>"
        記事 = 記事 & "<p>★★　　　　検索条件　　　　　　　★★</p>"
        記事 = 記事 & "<p>★★★★★★★★★★★★★★★★★★★</p>"
        記事 = 記事 & "<p>【必ず含む単語】" & 必ず & "</p>"
        記事 = 記事 & "<p>【いずれか含む単語】" & いずれか & "</p>"
        記事 = 記事 & "<p>【除外する単語】" & 除外 & "</p>"

        ' Each thread appends its own result HTML fragment in list order, between the shared
        ' header and footer.
        For Each スレ In 検索スレッドリスト

            記事 = 記事 & スレ.検索結果HTML文字列を返す(必ずのリスト, いずれかのリスト, 除外のリスト)

        Next

        記事 = 記事 & 共通.モジュタグ.タグ04HTMLフッター

        Dim フォルダパス As String = 宣言.パス_フォルダ_マイドキュ内_HTML保存先()
        ' The millisecond stamp gives each search a new file name, so earlier results are kept.
        Dim ファイル名 As String = 標準.今のミリ秒() & "検索結果.htm"
        Dim ファイルパス = System.IO.Path.Combine(フォルダパス, ファイル名)


        ' The folder is made on demand; if that fails, the command ends with a message and writes
        ' no file.
        If Not 標準.判定_フォルダは存在します(フォルダパス) Then
            Try
                System.IO.Directory.CreateDirectory(フォルダパス)
            Catch ex As Exception
                MsgBox("ファイル操作時にエラーになりました、処理を中断します")
                Exit Sub
            End Try
        End If

        Dim sw As System.IO.StreamWriter
        ' False overwrites instead of appending, and the page is written in Shift_JIS.
        sw = New System.IO.StreamWriter(ファイルパス, False, System.Text.Encoding.GetEncoding("shift_jis"))

        sw.Write(記事)
        ' Closing flushes the writer before the file is opened in the new window.
        sw.Close()
        ブラウザ指定アドレスを新窓で表示(ファイルパス)

    End Sub

#End Region

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        呼出コマンド設定()
    End Sub


    Sub 呼出コマンド設定()
    End Sub


    Private Sub ToolStripButton18_Click(sender As Object, e As EventArgs) Handles ToolStripButton18.Click
        コマンド巡回する()

    End Sub

    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        ツールから追加お気に()

    End Sub

    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        ツールから追加巡回()
    End Sub

    ''' <summary>
    ''' Patrol selects side tab 2, then for each entry opens its address in a new window, runs
    ''' コマンドダウンロード on whatever tab is selected and names that tab after the page; any exception ends
    ''' the whole patrol with a numbered message.
    ''' </summary>
    Sub コマンド巡回する()
        TCタブ.SelectedIndex = 2
        For Each ホム In 俺の設定.リスト参照巡回
            Try
                ブラウザ指定アドレスを新窓で表示(ホム.一般アドレス)
            Catch ex As Exception
                MsgBox("巡回中にエラーとなりましたので中断します、エラー番号１")
                Exit For
            End Try

            Try
                コマンドダウンロード()
            Catch ex As Exception
                MsgBox("巡回中にエラーとなりましたので中断します、エラー番号２")
                Exit For
            End Try

            Try
                T窓タブ.SelectedTab.Text = ホム.タイトル
            Catch ex As Exception
                MsgBox("巡回中にエラーとなりましたので中断します、エラー番号３")
                Exit For
            End Try

        Next
        画面更新リサイズ()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        コマンド検索実行ダウンロードから()
    End Sub

    Private Sub ToolStripButton20_Click(sender As Object, e As EventArgs) Handles ToolStripButton20.Click
        コマンド新グループ作成()
    End Sub

    ''' <summary>
    ''' Makes a group from pages chosen in the thread dialog; whatever the name prompt returns,
    ''' empty included, becomes its title.
    ''' </summary>
    Private Sub コマンド新グループ作成()
        Dim ダイアログ = New スレッド選択ダイアログ(俺の設定)
        ダイアログ.ShowDialog()
        If ダイアログ.決定しました = False Then Exit Sub
        If ダイアログ.決定ホムペリスト.Count < 1 Then Exit Sub
        Dim グルタイト As String = InputBox("新しいグループの名前を入力してください", "グループの名前", "", 200, 100)
        Dim ホムペリスト = ダイアログ.決定ホムペリスト
        Dim 新グル = New グループクラス(ホムペリスト)
        新グル.タイトル = グルタイト
        俺の設定.グループ追加(新グル)
        画面更新コントロール()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        コマンド検索実行グループから()
    End Sub

    Private Sub グループから検索ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles グループから検索ToolStripMenuItem.Click
        コマンド検索実行グループから()
    End Sub

    ''' <summary>
    ''' Gathers the threads of every page with history across the chosen groups, so a page in two
    ''' groups adds its thread twice; the chosen groups are then deep-copied to preload the dialog
    ''' next time.
    ''' </summary>
    Sub コマンド検索実行グループから()


        Dim スレッドリスト As New List(Of スレッドクラス)
        Dim ダイアログ = New グループ選択ダイアログ(俺の設定)
        ダイアログ.セット履歴(検索グループリスト前回分)

        ダイアログ.ShowDialog()
        If ダイアログ.決定しました = False Then
            MsgBox("キャンセルされました")
            Exit Sub
        End If
        If ダイアログ.決定グループリスト.Count < 1 Then
            MsgBox("グループが選ばれませんでした")
            Exit Sub
        End If

        For Each グル In ダイアログ.決定グループリスト
            If グル.俺のホムペリスト.Count > 0 Then
                For Each ホム In グル.俺のホムペリスト
                    If ホム.履歴あります() = True Then
                        Dim スレ = ホム.取得スレッドをセット()
                        If IsNothing(スレ) = False Then
                            スレッドリスト.Add(スレ)
                        End If
                    End If
                Next
            End If
        Next

        検索グループリスト前回分 = 拡張.深コピ(Of List(Of グループクラス))(ダイアログ.決定グループリスト)
        検索実行共通処理(スレッドリスト)

    End Sub


    Private Sub B再検索_Click(sender As Object, e As EventArgs) Handles B再検索.Click
        コマンド再検索()
    End Sub

    Private Sub グループを全レス読込ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles グループを全レス読込ToolStripMenuItem.Click
        ブラウザコマンド全レスダウンロード()
    End Sub

    ''' <summary>
    ''' Hands the clicked group to the download dialog, then refreshes response counts and redraws
    ''' once it closes.
    ''' </summary>
    Sub ブラウザコマンド全レスダウンロード()

        If IsNothing(一時ツリークリックグループ) Then
            MsgBox("グループがありません")
            Exit Sub
        End If

        Dim ダイアログ = New ダウンロードダイアログ(一時ツリークリックグループ)
        ダイアログ.ShowDialog()
        リストコマンドレス数表示()
        画面更新コントロール()

    End Sub


    Friend Function グループコンプしました(引グループ As グループクラス) As Boolean

        Dim フラグ As Boolean = True
        Dim 増えた As Boolean = False
        ' Every thread below 1000 is read and saved, then the whole group is checked again while a
        ' pass still gains responses. True comes back only from a pass in which no thread needed
        ' reading; a pass that gains nothing gives False.
        For Each スレ In 引グループ.参照スレッドリスト
            If スレ.取得済レス番号 < 1000 Then
                フラグ = False
                ' Comparing counts before and after the read tells whether this pass made
                ' progress.
                Dim 読込前 As Integer = スレ.取得済レス番号
                コマンドスレッド読込(スレ)
                スレ.バイナリ保存()
                If スレ.取得済レス番号 > 読込前 Then 増えた = True
            End If
        Next
        ' With threads at 1000 and 400, the first pass reads the second to, say, 1000 and
        ' recurses; the next pass finds none below 1000 and returns True.
        If フラグ = False Then
            If 増えた = False Then Return False
            Return グループコンプしました(引グループ)
        Else
            Return True
        End If

    End Function

    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        コマンド新グループ作成()
    End Sub

    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click
        コマンド新グループ作成履歴から()

    End Sub


    ''' <summary>
    ''' Same as コマンド新グループ作成, except the dialog is switched to list web history before it opens.
    ''' </summary>
    Private Sub コマンド新グループ作成履歴から()
        Dim ダイアログ = New スレッド選択ダイアログ(俺の設定)
        ダイアログ.ウェブ履歴を表示()
        ダイアログ.ShowDialog()
        If ダイアログ.決定しました = False Then Exit Sub
        If ダイアログ.決定ホムペリスト.Count < 1 Then Exit Sub

        Dim グルタイト As String = InputBox("新しいグループの名前を入力してください", "グループの名前", "", 200, 100)
        Dim ホムペリスト = ダイアログ.決定ホムペリスト
        Dim 新グル = New グループクラス(ホムペリスト)
        新グル.タイトル = グルタイト
        俺の設定.グループ追加(新グル)
        画面更新コントロール()
    End Sub


    Private Sub 名前の変更ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 名前の変更ToolStripMenuItem.Click
        CMSコマンドグループ名変更()
    End Sub

    ''' <summary>
    ''' Only a non-empty name that differs from the current title is stored and redrawn; an empty or
    ''' unchanged input leaves the group as it is.
    ''' </summary>
    Sub CMSコマンドグループ名変更()
        If IsNothing(一時ツリークリックグループ) = True Then
            MsgBox("グループがありません")
            Exit Sub
        End If

        Dim 仮グル名 As String = InputBox("グループ名を入力してください", "グループ名変更", 一時ツリークリックグループ.タイトル, 200, 100)

        If 仮グル名 = "" Or 仮グル名 = 一時ツリークリックグループ.タイトル Then Exit Sub
        一時ツリークリックグループ.タイトル = 仮グル名
        画面更新コントロール()

    End Sub

End Class
