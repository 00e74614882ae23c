' Parses a page address into up to four keys (region, board front, board back, thread) and derives
' from them identifiers, rebuilt URLs, parent addresses and the names and paths of saved HTML and
' binary log files. The constructor calls セットアドレス, which fills the keys and 内部アドレス; every other
' member only reads those fields, so they must be set before anything else is used. The thread log
' is found through the path built from ID4 and read into a スレッドクラス, and an unreadable log is
' deleted and replaced by a fresh instance. A WebClient subclass applies a timeout to each request
' it creates.
Option Explicit On
Option Infer On



<Serializable()>
Public Class ホムペクラス


    '保存
    Friend 内部アドレス As String '実体
    Friend 生アドレス As String
    Friend タイトル As String
    Friend ID As String
    Friend 取得日時 As DateTime

    '4キーでスレキー完成
    Friend キー1地域 As String = ""
    Friend キー2板前 As String = ""
    Friend キー3板後 As String = ""
    Friend キー4スレ As String = "" '途中

    ''' <summary>
    ''' Holds -1 until ノン尻レス数取得 stores a positive count; it is not serialized, so an instance
    ''' restored by the runtime serializer gets 0, which リスト表示用タイトル also treats as absent.
    ''' </summary>
    <NonSerialized()> Friend ノン尻レス数 As Integer = -1

    ''' <summary>
    ''' Prefixes the count only when it is positive, e.g. count 12 and title "abc" give "(12)abc".
    ''' </summary>
    Friend Function リスト表示用タイトル()
        If ノン尻レス数 > 0 Then
            Return "(" & ノン尻レス数 & ")" & タイトル
        Else
            Return タイトル
        End If
    End Function


    ''' <summary>
    ''' The most specific filled key decides the form: region "a", boards "b","c" and no thread give
    ''' ID3 "a-b-c-0"; only キー3板後 is tested for the board level, not キー2板前.
    ''' </summary>
    Friend Function 識別記号() As String
        'おそらく重複は無しない筈
        If キー4スレ <> "" Then Return ID4()
        If キー3板後 <> "" Then Return ID3()
        If キー1地域 <> "" Then Return ID1()

        Return 内部アドレス
    End Function

    ''' <summary>
    ''' Missing levels are padded with 0 so each form has four dash-separated parts.
    ''' </summary>
    Friend Function ID1() As String
        Return キー1地域 & "-" & 0 & "-" & 0 & "-" & 0
    End Function

    Friend Function ID3() As String
        Return キー1地域 & "-" & キー2板前 & "-" & キー3板後 & "-" & 0
    End Function

    Friend Function ID4() As String

        Return キー1地域 & "-" & キー2板前 & "-" & キー3板後 & "-" & キー4スレ
    End Function


    ''' <summary>
    ''' Time and ID are set first, then the address is parsed into the keys before the title is
    ''' stored.
    ''' </summary>
    Public Sub New(引アドレス As String, 引タイトル As String)

        MyBase.New()
        取得日時 = Now
        ID = 取得ユニークID()
        セットアドレス(引アドレス)
        タイトル = 引タイトル
    End Sub

    ''' <summary>
    ''' Returns "" unless keys 1, 3 and 4 are all filled; key 2 is not checked. The other three name
    ''' builders follow the same rule and differ only in prefix or extension.
    ''' </summary>
    Friend Function ファイル名HTML() As String
        If キー1地域 = "" Then Return ""
        If キー3板後 = "" Then Return ""
        If キー4スレ = "" Then Return ""

        Return "スレID" & ID4() & 宣言.拡張子htm
    End Function

    Friend Function ファイル名検索結果HTML() As String
        If キー1地域 = "" Then Return ""
        If キー3板後 = "" Then Return ""
        If キー4スレ = "" Then Return ""

        Return "スレ検索" & ID4() & 宣言.拡張子htm
    End Function

    Friend Function ファイル名最新HTML() As String
        If キー1地域 = "" Then Return ""
        If キー3板後 = "" Then Return ""
        If キー4スレ = "" Then Return ""

        Return "スレNEW" & ID4() & 宣言.拡張子htm
    End Function

    Friend Function ファイル名バイナリ() As String
        If キー1地域 = "" Then Return ""
        If キー3板後 = "" Then Return ""
        If キー4スレ = "" Then Return ""

        Return "スレID" & ID4() & 宣言.拡張子バイナリ
    End Function

    ''' <summary>
    ''' When the file name is "", Path.Combine returns the folder path alone, so callers get a
    ''' folder rather than a file path.
    ''' </summary>
    Friend Function ファイルパスHTM() As String
        Dim パスマイドキュ As String = 宣言.パス_フォルダ_マイドキュ内_HTML保存先()
        Dim ファイル名 As String = ファイル名HTML()

        Dim パス As String = System.IO.Path.Combine(パスマイドキュ, ファイル名)
        Return パス
    End Function

    Friend Function ファイルパス検索結果HTM() As String
        Dim パスマイドキュ As String = 宣言.パス_フォルダ_マイドキュ内_HTML保存先()
        Dim ファイル名 As String = ファイル名検索結果HTML()

        Dim パス As String = System.IO.Path.Combine(パスマイドキュ, ファイル名)
        Return パス
    End Function

    Friend Function ファイルパス最新HTM() As String
        Dim パスマイドキュ As String = 宣言.パス_フォルダ_マイドキュ内_HTML保存先()
        Dim ファイル名 As String = ファイル名最新HTML()

        Dim パス As String = System.IO.Path.Combine(パスマイドキュ, ファイル名)
        Return パス
    End Function

    Friend Function ファイルパスバイナリ() As String
        Dim パスマイドキュ As String = 宣言.パス_フォルダ_マイドキュ内_バイナリ保存先()
        Dim ファイル名 As String = ファイル名バイナリ()

        Dim パス As String = System.IO.Path.Combine(パスマイドキュ, ファイル名)
        Return パス
    End Function

    ''' <summary>
    ''' 生アドレス keeps the address exactly as given; 内部アドレス and the keys are what the rest of the class
    ''' works from.
    ''' </summary>
    Public Sub セットアドレス(引アドレス As String)

        '変更不可
        生アドレス = 引アドレス


        If 標準.判定_指定文字列を含む2018(引アドレス, 共通.モジュタグ.アド00爆サイアドレス) Then


            ' Select Case True runs the first case whose test holds, so the order of markers
            ' decides which kind an address is taken as; an area-top address is rewritten into
            ' area-menu form.
            Select Case True

                Case 標準.判定_指定文字列を含む2018(引アドレス, 共通.モジュタグ.アド05エリアトップ)
                    内部アドレス = 文字列置換(引アドレス, 共通.モジュタグ.アド05エリアトップ, 共通.モジュタグ.アド07エリアメニュー)
                    キー1地域 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド01キー地域, "/", 0)

                Case 標準.判定_指定文字列を含む2018(引アドレス, 共通.モジュタグ.アド07エリアメニュー)
                    内部アドレス = 引アドレス
                    キー1地域 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド01キー地域, "/", 0)

                Case 標準.判定_指定文字列を含む2018(引アドレス, 共通.モジュタグ.アド09掲示板)
                    内部アドレス = 引アドレス
                    キー1地域 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド01キー地域, "/", 0)
                    キー2板前 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド02キー板1, "/", 0)
                    キー3板後 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド03キー板2, "/", 0)

                ' The keys are filled before URL最新レス is called because that method builds its URL
                ' from them.
                Case 標準.判定_指定文字列を含む2018(引アドレス, 共通.モジュタグ.アド10スレッド)
                    キー1地域 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド01キー地域, "/", 0)
                    キー2板前 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド02キー板1, "/", 0)
                    キー3板後 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド03キー板2, "/", 0)
                    キー4スレ = 文字列取得＿アドレス末尾取得用(引アドレス, 共通.モジュタグ.アド04キースレ)

                    If 判定スレッドのアドレスです(引アドレス) = False Then
                        内部アドレス = 引アドレス
                    Else
                        内部アドレス = URL最新レス() 'アド仮
                    End If


                ' Individual-response addresses are always replaced by the thread's
                ' latest-response URL built from the keys.
                Case 標準.判定_指定文字列を含む2018(引アドレス, 共通.モジュタグ.アド11個別レス)
                    キー1地域 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド01キー地域, "/", 0)
                    キー2板前 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド02キー板1, "/", 0)
                    キー3板後 = 文字列取得＿サンドイッチ(引アドレス, 共通.モジュタグ.アド03キー板2, "/", 0)
                    キー4スレ = 文字列取得＿アドレス末尾取得用(引アドレス, 共通.モジュタグ.アド04キースレ)

                    内部アドレス = URL最新レス()


                ' An address on the site that matches none of the markers is kept as is, and its
                ' keys stay "".
                Case Else
                    内部アドレス = 引アドレス

            End Select

        Else
            内部アドレス = 引アドレス   '現在の仕様では裏切らないアドで示す
        End If

    End Sub
    ''' <summary>
    ''' May read the binary log from disk; a count of 0 or less leaves the field unchanged.
    ''' </summary>
    Friend Sub ノン尻レス数取得()
        Dim スレッド As スレッドクラス = 取得スレッドをセット()
        If スレッド.取得済レス番号 > 0 Then ノン尻レス数 = スレッド.取得済レス番号
    End Sub

    ''' <summary>
    ''' Key 2 is not required, matching the file-name builders.
    ''' </summary>
    Friend Function スレッドです() As Boolean

        If キー1地域 = "" Then Return False
        If キー3板後 = "" Then Return False
        If キー4スレ = "" Then Return False

        Return True '全キーキャッチしているスレッドです

    End Function

    ''' <summary>
    ''' These three thread URLs share the same prefix and differ only in page number and suffix;
    ''' URL最新レス takes no page.
    ''' </summary>
    Friend Function URLノーマル表示(ページ As Integer) As String
        Return 共通.モジュタグ.アド10スレッド & キー1地域 & 共通.モジュタグ.アド02キー板1 & キー2板前 & 共通.モジュタグ.アド03キー板2 & キー3板後 & 共通.モジュタグ.アド04キースレ & キー4スレ & 共通.モジュタグ.アド12固定p & ページ & 共通.モジュタグ.アド13末尾標準
    End Function
    Friend Function URL最初から表示(ページ As Integer) As String
        Return 共通.モジュタグ.アド10スレッド & キー1地域 & 共通.モジュタグ.アド02キー板1 & キー2板前 & 共通.モジュタグ.アド03キー板2 & キー3板後 & 共通.モジュタグ.アド04キースレ & キー4スレ & 共通.モジュタグ.アド12固定p & ページ & 共通.モジュタグ.アド14末尾最初
    End Function
    Friend Function URL最新レス() As String
        Return 共通.モジュタグ.アド10スレッド & キー1地域 & 共通.モジュタグ.アド02キー板1 & キー2板前 & 共通.モジュタグ.アド03キー板2 & キー3板後 & 共通.モジュタグ.アド04キースレ & キー4スレ & 共通.モジュタグ.アド12固定p & 共通.モジュタグ.アド15末尾最新
    End Function

    Friend Function URL板アドレス() As String
        Return 共通.モジュタグ.アド09掲示板 & キー1地域 & 共通.モジュタグ.アド02キー板1 & キー2板前 & 共通.モジュタグ.アド03キー板2 & キー3板後
    End Function
    Friend Function URL地域メニューアドレス() As String
        Return 共通.モジュタグ.アド07エリアメニュー & キー1地域 & 共通.モジュタグ.アド02キー板1 & キー2板前
    End Function

    Friend Function 一般アドレス() As String
        Return 内部アドレス

    End Function
    ''' <summary>
    ''' Like 識別記号, this picks the URL for the most specific filled key and falls back to 内部アドレス.
    ''' </summary>
    Friend Function ツリー用アドレス() As String
        If キー4スレ <> "" Then Return URL最新レス()
        If キー3板後 <> "" Then Return URL板アドレス()
        If キー1地域 <> "" Then Return URL地域メニューアドレス()

        Return 内部アドレス

    End Function

    Friend Function アドレス地域メニュー() As String
        If キー1地域 <> "" Then Return URL地域メニューアドレス()
        Return ""
    End Function
    Friend Function アドレス掲示板メニュー() As String
        If キー3板後 <> "" Then Return URL板アドレス()
        Return ""
    End Function

    ''' <summary>
    ''' Gives the address one level up: area-level pages lead to the site root, a board leads to its
    ''' area menu, and a thread or response leads to its board. Returns "" when no marker matches,
    ''' and the order of the checks decides which one wins.
    ''' </summary>
    Friend Function 取得登るアドレス() As String

        If 標準.判定_指定文字列を含む2018(内部アドレス, 共通.モジュタグ.アド05エリアトップ) Then Return 共通.モジュタグ.アド00爆サイアドレス

        If 標準.判定_指定文字列を含む2018(内部アドレス, 共通.モジュタグ.アド06エリアヘッダー) Then Return 共通.モジュタグ.アド00爆サイアドレス

        If 標準.判定_指定文字列を含む2018(内部アドレス, 共通.モジュタグ.アド07エリアメニュー) Then Return 共通.モジュタグ.アド00爆サイアドレス

        If 標準.判定_指定文字列を含む2018(内部アドレス, 共通.モジュタグ.アド08エリアメイン) Then Return 共通.モジュタグ.アド00爆サイアドレス

        If 標準.判定_指定文字列を含む2018(内部アドレス, 共通.モジュタグ.アド09掲示板) Then Return URL地域メニューアドレス()

        If 標準.判定_指定文字列を含む2018(内部アドレス, 共通.モジュタグ.アド10スレッド) Then Return URL板アドレス()
        If 標準.判定_指定文字列を含む2018(内部アドレス, 共通.モジュタグ.アド11個別レス) Then Return URL板アドレス()

        Return ""
    End Function

    Friend Function 履歴あります() As Boolean
        Dim パス As String = ファイルパスバイナリ()
        Return 判定_ファイルは存在します(パス)
    End Function

    Friend Function 取得スレッドをセット() As スレッドクラス
        If 履歴あります() Then
            Return 取得既存スレッド() 'ログを読み込み
        Else
            Return New スレッドクラス(Me)
        End If
    End Function
    ''' <summary>
    ''' A missing log and an unreadable log both return a new empty スレッドクラス; in the unreadable case
    ''' the file is deleted first, so the next call starts clean.
    ''' </summary>
    Friend Function 取得既存スレッド() As スレッドクラス


        Dim パスログ As String = ファイルパスバイナリ()
        Dim 管理スレッド As New スレッドクラス(Me)

        If 判定_ファイルは存在します(パスログ) Then
            Try

                FSOクラス.バイナリ読込パスから(管理スレッド, パスログ)
                管理スレッド.開始レスセット()
                Return 管理スレッド

            Catch Ex As Exception
                '謎クラッシュでの強制回復ルーチン
                Dim 手動ログ As New System.IO.FileInfo(パスログ)
                手動ログ.Delete() 'ゴミ削除

                管理スレッド = New スレッドクラス(Me)
                Return 管理スレッド
            End Try

        Else
            '初読み
            Return 管理スレッド
        End If
    End Function

    ''' <summary>
    ''' Returns False when there is no log, otherwise whatever ファイル削除 reports.
    ''' </summary>
    Friend Function ログ削除() As Boolean

        Dim パスログ As String = ファイルパスバイナリ()

        If 判定_ファイルは存在します(パスログ) Then
            Return ファイル削除(パスログ)
        Else
            Return False
        End If

    End Function

End Class


''' <summary>
''' Timeout is in milliseconds, default 30000 (30 seconds); the override applies it to every request
''' WebClient builds, so it must be set before a request starts.
''' </summary>
Public Class マイクライアント : Inherits Net.WebClient


    Public Property Timeout As Integer = 30000

    Protected Overrides Function GetWebRequest(address As System.Uri) As System.Net.WebRequest
        Dim res As System.Net.WebRequest = MyBase.GetWebRequest(address)
        res.Timeout = Timeout
        Return res
    End Function

End Class
