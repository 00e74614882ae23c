''' <summary>
''' Holds one downloaded thread: its parsed posts, page metadata and generated HTML, with every URL
''' and file path taken from the ホムペクラス it was built with. ページ読込 fetches one page, parses the header
''' only on the first good read, and then appends only posts numbered above 取得済レス番号, so pages should
''' be read in ascending order. 開始レスセット records that number before a fetch, and HTMLファイル保存 uses it
''' to also write a file holding only the newer posts. レス初期化 clears the parsed state so that reading
''' starts over.
''' </summary>
<Serializable>
Public Class スレッドクラス

    ''' <summary>
    ''' Marked NonSerialized, so a thread restored from its binary log has 0 here until 開始レスセット
    ''' runs, and until then no new-posts file is written.
    ''' </summary>
    <NonSerialized> Friend 開始時の取得済レス番号 As Integer = 0
    Private ヘッダー取得済み As Boolean = False
    Private リストレス As New List(Of レスクラス)
    Friend 取得済レス番号 As Integer = 0
    Private 俺のアドレス As New アドレスクラス
    Friend 掲示板タイトル As String
    Friend スレッドタイトル As String
    Friend 取得日時 As String
    Private 存在アドレスリスト As List(Of String)
    Friend デバッグ文字 As String
    Friend ヘッダー文字列 As String
    Friend フッター文字列 As String
    Friend 元のアドレス As String
    Friend アドレス前スレ As String
    Friend アドレス次スレ As String
    Friend 地域名 As String
    Friend 俺のホムペ As ホムペクラス = Nothing
    Public Sub New(引ホムペ As ホムペクラス)
        俺のホムペ = 引ホムペ
        '取得元はホムペで一元化　するしかないか・・・
    End Sub
    Friend Function スレID() As String
        Return 俺のホムペ.ファイル名バイナリ
    End Function
    Friend Function ファイルパスWEB() As String
        ' When the page is not a thread, this beeps and returns an empty string, and HTML生成新レスだけ
        ' embeds that empty string as is.
        If 判定適切なスレです() Then
            Console.WriteLine("俺のアドレス.URL最新レス" & 俺のホムペ.URL最新レス())
            Return 俺のホムペ.URL最新レス()
        Else
            Beep()
            Return ""
        End If
    End Function
    Friend Function 掲示板パス() As String
        If IsNothing(俺のホムペ) Then Return ""
        Return 俺のホムペ.URL板アドレス()
    End Function
    Friend Function 地域名パス() As String
        If IsNothing(俺のホムペ) Then Return ""
        Return 俺のホムペ.URL地域メニューアドレス()
    End Function
    Friend Function 判定適切なスレです() As Boolean
        If IsNothing(俺のホムペ) Then Return False
        Return 俺のホムペ.スレッドです()
    End Function

    Friend Function ID() As String
        If IsNothing(俺のアドレス) Then Return ""
        Return 俺のアドレス.ID
    End Function
    Friend Function ヘッダー取得(文字列 As String) As String
        ' Keeps the text before the cutter marker and appends the marker again, so the header ends
        ' exactly where the post area starts.
        Dim 結果 As String = 標準.文字列取得_指定した文字のより前の文字(文字列, 共通.モジュタグ.タグ27レスエリアカッター前) &
            共通.モジュタグ.タグ27レスエリアカッター前
        Return 結果
    End Function
    Friend Function フッター取得(文字列 As String) As String
        Dim 結果 As String = "</dl></td>"
        結果 &= 標準.文字列取得_指定した文字の以降の文字(文字列, 共通.モジュタグ.タグ28レスエリアカッター後)
        Return 結果
    End Function
    Public Function ページ読込(引ページ As Integer) As Integer
        'ステータス1は「OK」　2は「取得失敗」
        Dim URL As String = 俺のホムペ.URL最初から表示(引ページ)
        Dim 文字列 As String = ウェブクラス.HTML取得(URL)
        文字列 = 共通.文字列取得タグ整理(文字列)


        ' A page without the post marker returns status 2 before any state changes, so a failed
        ' read leaves the header flag and the post list untouched.
        If 標準.判定_指定文字列を含む2018(文字列, 共通.モジュタグ.タグ09判定HTM解析タグレスあり) = False Then
            Return 2
        End If


        '最初の取得
        If ヘッダー取得済み = False Then
            'スレ設定が完了して残ったのはファイルパスＨＴＭだけの問題
            スレッドタイトル = 標準.文字列取得＿サンドイッチ(文字列, 共通.モジュタグ.タグ11オグタイトル前, 共通.モジュタグ.タグ12オグタイトル後)
            俺のホムペ.タイトル = スレッドタイトル
            掲示板タイトル = 標準.文字列取得＿サンドイッチ(文字列, 共通.モジュタグ.タグ17掲示板前, 共通.モジュタグ.タグ18掲示板後)
            取得日時 = 標準.今の日時_数字()
            Dim 領域 As String = 標準.文字列取得＿サンドイッチ(文字列, 共通.モジュタグ.タグ13タイトル前, 共通.モジュタグ.タグ14タイトル後)
            地域名 = 標準.文字列取得_指定した文字のより後の文字(領域, 共通.モジュタグ.タグ19地域カッター)

            '後でガチ取得する感じでいいかも。　とりあえず保留でも動作する（気はする）
            Dim レスエリア As String = 標準.文字列取得＿サンドイッチ(文字列, 共通.モジュタグ.タグ37関連前スレカッター前, 共通.モジュタグ.タグ38関連前スレカッター後)
            ' The previous and next thread links are each cut in two steps: first the
            ' related-thread block, then the link inside it.
            Dim 次レスエリア As String = 標準.文字列取得＿サンドイッチ(文字列, 共通.モジュタグ.タグ39関連次スレカッター前, 共通.モジュタグ.タグ40関連次スレカッター後)
            アドレス前スレ = 標準.文字列取得＿サンドイッチ(レスエリア, 共通.モジュタグ.タグ41関連前スレ前, 共通.モジュタグ.タグ42関連前スレ後)
            アドレス次スレ = 標準.文字列取得＿サンドイッチ(次レスエリア, 共通.モジュタグ.タグ43関連次スレ前, 共通.モジュタグ.タグ44関連次スレ後)

            主レス追加(文字列)
            ヘッダー文字列 = 共通.モジュタグ.タグ02HTMLヘッダー1 & 共通.モジュタグ.タグ13タイトル前 & スレッドタイトル & 共通.モジュタグ.タグ14タイトル後 & 共通.モジュタグ.タグ03HTMLヘッダー2 &
                共通.モジュタグ.タグ15タイトル用前 & スレッドタイトル & 共通.モジュタグ.タグ16タイトル用後
            フッター文字列 = 共通.モジュタグ.タグ04HTMLフッター

            ヘッダー取得済み = True
        End If

        ' Runs on every successful read, including the first, so the first page yields both the
        ' main post and the numbered posts.
        Dim レスエリア2 As String = 標準.文字列取得＿サンドイッチ(文字列, 共通.モジュタグ.タグ27レスエリアカッター前, 共通.モジュタグ.タグ28レスエリアカッター後)
        レスコードを解析してリストに追加(レスエリア2)
        Return 1
    End Function
    ''' <summary>
    ''' Opens the new-posts file only when the start number is from 2 to 999. For example, 120 gives
    ''' ファイルパス最新HTM, while 0 or 1500 gives ファイルパスHTM.
    ''' </summary>
    Friend Function ファイルパスHTMロード直後()
        Console.WriteLine("パス選択に入った")
        Console.WriteLine("俺のホムペ.ファイルパス最新HTM" & 俺のホムペ.ファイルパス最新HTM())
        Console.WriteLine("俺のホムペ.ファイルパスHTM" & 俺のホムペ.ファイルパスHTM())

        If 開始時の取得済レス番号 > 999 Then
            Return 俺のホムペ.ファイルパスHTM
        ElseIf 開始時の取得済レス番号 > 1 Then
            Return 俺のホムペ.ファイルパス最新HTM()
        Else
            Return 俺のホムペ.ファイルパスHTM
        End If
    End Function
    Friend Function ファイルパス最新HTM() As String
        Return 俺のホムペ.ファイルパス最新HTM()
    End Function
    Friend Function ファイルパスHTM() As String

        Return 俺のホムペ.ファイルパスHTM()
    End Function
    Friend Function ファイルパスバイナリ() As String
        Return 俺のホムペ.ファイルパスバイナリ()
    End Function

    Friend Sub HTMLファイル保存()

        Dim フルPath As String = 俺のホムペ.ファイルパスHTM
        Dim 保存文字列 As String = HTML生成()
        HTM保存共通処理(保存文字列, フルPath)

        ' The full file is rewritten every time. The second file is written only after 開始レスセット has
        ' captured a number above 1.
        If 開始時の取得済レス番号 > 1 Then
            HTMLファイル指定範囲保存(開始時の取得済レス番号)
        End If
    End Sub
    Friend Sub HTMLファイル指定範囲保存(開始レス As Integer)
        Dim フルPath As String = 俺のホムペ.ファイルパス最新HTM()
        Dim 保存文字列 As String = HTML生成新レスだけ(開始レス)
        HTM保存共通処理(保存文字列, フルPath)
    End Sub
    ''' <summary>
    ''' Only the configured HTML folder is created if it is missing, not the folder of ファイルパス. If
    ''' creating it fails, a message is shown and nothing is written. Otherwise the file is
    ''' overwritten in Shift_JIS.
    ''' </summary>
    Public Sub HTM保存共通処理(保存文字列 As String, ファイルパス As String)

        '備考　マイドキュメントに決め打ちで接近してよい
        Dim HTML保存パス As String = 宣言.パス_フォルダ_マイドキュ内_HTML保存先()
        If 標準.判定_フォルダは存在します(HTML保存パス) = False Then
            Try
                System.IO.Directory.CreateDirectory(HTML保存パス)
            Catch ex As Exception
                MsgBox("ファイル操作時にエラーになりました、処理を中断します")
                Exit Sub
            End Try
        End If
        Dim sw As New System.IO.StreamWriter(ファイルパス, False, System.Text.Encoding.GetEncoding("shift_jis"))
        sw.Write(保存文字列)
        sw.Close()
    End Sub
    Friend Function スレ主レスコード() As String
        If IsNothing(リストレス) Then Return ""
        Return リストレス(0).コード
    End Function

    ''' <summary>
    ''' Call this before fetching new pages, so that the captured number marks where the new posts
    ''' begin.
    ''' </summary>
    Friend Sub 開始レスセット()
        開始時の取得済レス番号 = 取得済レス番号
    End Sub
    Friend Sub 主レス追加(コード As String)

        Dim タグカット済み As String = 共通.文字列取得タグ整理(コード)
        ' On the first read the list is still empty, so this main post lands at index 0, which
        ' スレ主レスコード reads.
        Dim 主レスコード As String = 標準.文字列取得＿サンドイッチキー含む(タグカット済み, 共通.モジュタグ.タグ25スレ主本文前,
                    共通.モジュタグ.タグ26スレ主本文後)
        Dim 主レスクラス = New レスクラス
        主レスクラス.セット主コード(主レスコード)
        リストレス.Add(主レスクラス)
    End Sub
    Friend Sub レスコードを解析してリストに追加(レスエリア As String)

        ' Splitting drops the separator tag, so each piece gets the tag put back in front before
        ' it is parsed.
        Dim レスコード配列 As List(Of String) = 標準.リスト取得＿文字列分割(レスエリア, 共通.モジュタグ.タグ22レス分解)
        For i As Integer = 0 To レスコード配列.Count - 1
            Dim 仮 As New レスクラス
            仮.セットレスコード(共通.モジュタグ.タグ22レス分解 & レスコード配列(i))
            If 仮.除外します = False Then
                ' Only posts numbered above the running maximum are added. For example, after
                ' posts up to 50, a page with posts 1 to 100 adds 51 to 100 and moves the maximum
                ' to 100, and reading it again adds nothing. Excluded posts are skipped and do not
                ' move the maximum.
                If 取得済レス番号 < 仮.レス番号 Then
                    取得済レス番号 = 仮.レス番号
                    リストレス.Add(仮) '確実にレスが存在するものから取得していけばOK
                Else
                    Console.WriteLine("ついかしない")
                End If
            End If
        Next
    End Sub
    Friend Sub 存在アドレスをセット()

        存在アドレスリスト = New List(Of String)
        ' Makes one web check for each display page from 1 to 20 and keeps the URLs that pass.
        For i As Integer = 1 To 20
            Dim 文字列 As String = 俺のホムペ.URL最初から表示(i)
            Console.WriteLine("アドレス" & 文字列)
            If ウェブクラス.ウェブページは存在します(文字列) Then
                存在アドレスリスト.Add(文字列)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Probes again on every call. The result has one URL per line, each followed by a newline, or
    ''' is an empty string when none pass.
    ''' </summary>
    Friend Function アドレス一覧() As String
        存在アドレスをセット()
        If 存在アドレスリスト.Count = 0 Then Return ""
        Dim 文字列 As String = ""
        For i As Integer = 0 To 存在アドレスリスト.Count - 1
            文字列 &= 存在アドレスリスト(i) & vbNewLine
        Next
        Return 文字列
    End Function
    Friend Function HTML生成() As String
        Dim 保存用文字列 As String = ヘッダー文字列
        For i As Integer = 0 To リストレス.Count - 1
            保存用文字列 &= リストレス(i).コード
        Next
        保存用文字列 &= フッター文字列
        Return 保存用文字列
    End Function

    Private Function HTML生成新レスだけ(開始レス As Integer) As String
        Dim 保存用文字列 As String = ヘッダー文字列
        保存用文字列 &= 共通.モジュタグ.タグ05HTML新レスヘッダー前
        保存用文字列 &= ファイルパスHTM()
        保存用文字列 &= 共通.モジュタグ.タグ06HTML新レスヘッダー後
        保存用文字列 &= 共通.モジュタグ.タグ05HTML新レスヘッダー中前
        保存用文字列 &= ファイルパスWEB()
        保存用文字列 &= 共通.モジュタグ.タグ06HTML新レスヘッダー中後

        For i As Integer = 0 To リストレス.Count - 1
            ' The check is inclusive, so with a start of 120 the post numbered 120, which existed
            ' before the fetch, is written along with the newer ones.
            If リストレス(i).レス番号 >= 開始レス Then
                保存用文字列 &= リストレス(i).コード
            End If
        Next
        保存用文字列 &= フッター文字列
        Return 保存用文字列
    End Function
    Friend Function 検索結果HTML文字列を返す(あんどリスト As List(Of String), いずれかリスト As List(Of String),
                                     除外リスト As List(Of String)) As String
        ' Filtering works on a deep copy so the stored list stays intact. It walks backwards so
        ' that RemoveAt does not shift entries still to be checked.
        Dim 仮リスト As List(Of レスクラス) = 拡張.深コピ(Of List(Of レスクラス))(リストレス)
        Console.WriteLine("仮リスト.count" & 仮リスト.Count)
        For i As Integer = 仮リスト.Count - 1 To 0 Step -1
            Dim レスデータ As レスクラス = 仮リスト(i)
            If 標準.文字列絞込結果ありでした(レスデータ.コード, あんどリスト, いずれかリスト, 除外リスト) = False Then
                仮リスト.RemoveAt(i)
            End If
        Next
        Console.WriteLine("仮リスト.count" & 仮リスト.Count)
        Dim 保存用文字列 As String = ""

        保存用文字列 &= 共通.モジュタグ.タグ07HTML検索結果ヘッダー前 & スレッドタイトル & 共通.モジュタグ.タグ08HTML検索結果ヘッダー後

        For i As Integer = 0 To 仮リスト.Count - 1
            保存用文字列 &= 仮リスト(i).コード
        Next
        Return 保存用文字列
    End Function
    Friend Sub ログ削除()
        Dim Path As String = 俺のホムペ.ファイルパスバイナリ()
        Dim fi As New System.IO.FileInfo(Path)
        fi.Delete()
    End Sub
    Friend Function 保存先一次パス() As String
        Dim パス As String = 宣言.パス_フォルダ_マイドキュ内_HTML保存先()
        Dim ファイル名 As String = 俺のアドレス.ID1 & "-" & 俺のアドレス.ID2 & "-" & 俺のアドレス.ID3 & "-" & 俺のアドレス.ID4 & "タイムリー.htm"
        Dim フルPATH As String = System.IO.Path.Combine(パス, ファイル名)
        Return フルPATH
    End Function
    ''' <summary>
    ''' Clearing the header flag makes the next ページ読込 read the titles again and add the main post
    ''' again.
    ''' </summary>
    Friend Sub レス初期化()
        ヘッダー取得済み = False
        リストレス = New List(Of レスクラス)
        取得済レス番号 = 0
    End Sub
    ''' <summary>
    ''' Gives the page that holds the last post fetched, at 50 posts per page. For 120, 119/50 =
    ''' 2.38 truncates to 2, giving page 3. For 0, -0.02 truncates toward zero, giving page 1.
    ''' </summary>
    Friend Function 開始ページ() As Integer
        '1 50  102 
        Return Math.Truncate((取得済レス番号 - 1) / 50) + 1
    End Function
    Friend Function レスリスト数() As String
        If IsNothing(リストレス) Then Return -1
        Return リストレス.Count
    End Function
    Friend Sub バイナリ保存()
        FSOクラス.バイナリ保存(Me)
    End Sub

End Class
