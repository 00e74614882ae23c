' Hosts a WebView2 browser in a WinForms user control with an address box and buttons, and passes
' close, up and add-to-favourites requests to its host as events tagged with 識別ID. The constructor
' starts creating the WebView2 core without waiting for it; until the initialization handler sets
' 表示準備完了, an address is either stored in 初期表示アドレス or refused. Each successful navigation builds a
' new ホムペクラス for カレントホムペ and raises the page-update event, except while a page opened by HTMを開く is
' shown. A CountdownEvent lets a background wait learn when a navigation finishes.
Imports System.Threading
Imports Microsoft.Web.WebView2.WinForms
''' <summary>
''' Wブラを準備出来次第ハナスコントロールもある
''' </summary>
''' <remarks></remarks>
Public Class Wブラウザコントロール

    Friend 識別ID As String
    ''' <summary>
    ''' Every event passes 識別ID first, so a handler can tell which instance raised it; this control
    ''' only raises these requests and never acts on them.
    ''' </summary>
    Public Event ブラウザ閉じるイベント(ByVal 識別番号 As String)
    Public Event ブラウザ登るイベント(ByVal 識別番号 As String)
    Public Event ブラウザ行くイベント(ByVal 識別番号 As String, ByVal アドレス As String)
    Public Event ブラウザページ更新イベント(ByVal 識別番号 As String, ByVal ホムペ As ホムペクラス)
    Public Event ブラウザお気に追加イベント(ByVal 識別番号 As String)

    ''' <summary>
    ''' CoreWebView2 is Nothing until this becomes True, so members that read Source or
    ''' DocumentTitle must be called only after that.
    ''' </summary>
    Friend 表示準備完了 As Boolean = False '準備できてないと次どーすんの問題が発生する
    Private 初期表示アドレス As String = ""

    ''' <summary>
    ''' The count starts at 1. NavigationCompleted drops it to zero and then resets it to 1, and
    ''' each navigation's background task waits on it.
    ''' </summary>
    Private ReadOnly condition As New Threading.CountdownEvent(1)


    Friend カレントホムペ As ホムペクラス = Nothing

    Private ローカルHTM表示中 As Boolean = False
    Private 参照親父 As 爆設定クラス

    ''' <summary>
    ''' 引ホムペ must not be Nothing, because its 一般アドレス is read at once. The constructor returns before
    ''' the core exists, and the initialization handler later uses 初期表示アドレス.
    ''' </summary>
    Sub New(ByVal ID As String, ByRef 引親父 As 爆設定クラス, ByVal 引ホムペ As ホムペクラス)
        ' この呼び出しは WinForms フォーム デザイナーで必要です。
        InitializeComponent()
        Console.WriteLine("new１")
        InitializeAsyncこのSUBの完了待たずに進む()
        カレントホムペ = 引ホムペ
        初期表示アドレス = カレントホムペ.一般アドレス
        参照親父 = 引親父
        識別ID = ID
    End Sub

    ''' <summary>
    ''' Any stored address goes through コマンドブラウザ行く, so 取得切替フレームアドレス may replace it before it loads.
    ''' </summary>
    Private Sub Wブラ_CoreWebView2InitializationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2InitializationCompletedEventArgs) Handles Wブラ.CoreWebView2InitializationCompleted
        表示準備完了 = True
        If 初期表示アドレス <> "" Then
            Tアドレス.Text = 初期表示アドレス
            コマンドブラウザ行く()
        End If
    End Sub

    ''' <summary>
    ''' This is attached only after EnsureCoreWebView2Async finishes. A redirected pop-up then
    ''' raises NavigationCompleted and the page-update event in this view.
    ''' </summary>
    Private Sub NewWindowRequested(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2NewWindowRequestedEventArgs)
        e.Handled = True ' 新しいウィンドウを開くのを防ぐ
        Console.WriteLine("ポップアップ禁止が起動、元の窓で開く")
        Wブラ.CoreWebView2.Navigate(e.Uri) ' 現在のウィンドウでURLを開く
    End Sub


    ''' <summary>
    ''' 追い立て
    ''' 現在のブラウザを閉じれば他の手もある
    ''' </summary>
    ''' <param name="アドレス"></param>
    ''' <remarks></remarks>
    Friend Sub 指定アドレスを開く(ByVal アドレス As String)
        ローカルHTM表示中 = False
        Tアドレス.Text = アドレス
        コマンドブラウザ行く()
    End Sub

    Friend Function ブラ表示中のアドレス() As String
        Return Wブラ.CoreWebView2.Source
    End Function

    Private Sub Wブラ_NavigationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2NavigationCompletedEventArgs) Handles Wブラ.NavigationCompleted
        If e.IsSuccess = True Then '成功した時だけタグタイトルを取る

            Console.WriteLine("complete")

            ' While HTMを開く's saved page is shown, no page record is built and no update event is
            ' raised; opening a new address lowers the flag.
            If ローカルHTM表示中 = False Then
                Dim 表示タイトル As String = Wブラ.CoreWebView2.DocumentTitle
                Dim 表示アドレス As String = Wブラ.CoreWebView2.Source
                カレントホムペ = New ホムペクラス(表示アドレス, 表示タイトル)
                Tアドレス.Text = 表示アドレス
                Call タイトル更新待たない(カレントホムペ)
                RaiseEvent ブラウザページ更新イベント(識別ID, カレントホムペ)

            Else
                Console.WriteLine("HTM読込完了後は何もしない")
            End If

        Else
            Console.WriteLine(e.WebErrorStatus)

        End If
        ' Signal runs after success and failure alike. The 1 ms sleep gives a blocked waiter time
        ' to wake before Reset sets the count back to 1.
        condition.Signal()
        System.Threading.Thread.Sleep(1)
        condition.Reset()
    End Sub

    Public Sub セットホムペ(ByVal 引ホムペ As ホムペクラス)
        カレントホムペ = 引ホムペ
    End Sub

    ''' <summary>
    ''' When the control is ready, this navigates at once and bypasses 取得切替フレームアドレス. Otherwise the
    ''' address is kept for the initialization handler.
    ''' </summary>
    Public Sub 指定アドレス初期表示(ByVal 指定アドレス As String)
        If 表示準備完了 = True Then
            Call コマンドブラウザのページ更新待たない(指定アドレス)
        Else
            初期表示アドレス = 指定アドレス
        End If
    End Sub

    Public Sub コマンドブラウザ進む()
        If (Wブラ.CanGoForward) Then
            Wブラ.GoForward()
        End If
    End Sub

    Public Sub コマンドブラウザ戻る()
        If (Wブラ.CanGoBack) Then
            Wブラ.GoBack()
        End If

    End Sub

    Public Sub コマンドブラウザ行く()
        If 表示準備完了 = False Then
            Console.WriteLine("準備できてません")
            Return
        End If
        Console.WriteLine(" コマンドブラウザ行く")
        Dim 入力アドレス As String = Tアドレス.Text
        ' A non-empty result replaces the typed address both in the box and as the navigation
        ' target. An empty result leaves the typed address as it is.
        Dim 切替アドレス As String = 取得切替フレームアドレス(入力アドレス)
        Console.WriteLine("切替アドレス" & 切替アドレス)
        If 切替アドレス <> "" Then
            Tアドレス.Text = 切替アドレス
            コマンドブラウザのページ更新待たない(切替アドレス)
        Else
            コマンドブラウザのページ更新待たない(入力アドレス)
        End If


    End Sub

    Public Sub コマンドブラウザ閉じる()
        RaiseEvent ブラウザ閉じるイベント(識別ID)
    End Sub


    Friend Sub 指定アドレスを初期表示(アドレス As String)

    End Sub
    ''' <summary>
    ''' The flag is set before navigating, so the NavigationCompleted that follows skips the page
    ''' record.
    ''' </summary>
    Friend Sub HTMを開く(アドレス As String, 仮スレッド As スレッドクラス)
        ローカルHTM表示中 = True
        Console.WriteLine("HTMブラウザで表示します")
        Call 指定アドレス初期表示(アドレス)
        Console.WriteLine("HTMブラウザで表示通過")

    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        コマンドブラウザ戻る()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        コマンドブラウザ進む()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        コマンドブラウザリロード()
    End Sub

    Public Sub コマンドブラウザお気に追加()
        RaiseEvent ブラウザお気に追加イベント(識別ID)
    End Sub

    Public Sub コマンドブラウザ登る()
        RaiseEvent ブラウザ登るイベント(識別ID)
    End Sub

    Public Sub コマンドブラウザリロード()
        Wブラ.Reload()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        コマンドブラウザ閉じる()
    End Sub

    Private Sub Tアドレス_MouseDown(sender As Object, e As MouseEventArgs) Handles Tアドレス.MouseDown
        イベントアドレスクリック()

    End Sub


    Public Sub イベントアドレスクリック()
        Tアドレス.SelectAll()

    End Sub


    Private Sub Tアドレス_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Tアドレス.KeyPress

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True

            Dim 入力URL As String = Tアドレス.Text
            ' Before the control is ready, the initialization handler opens the typed address.
            If 表示準備完了 = False Then
                Call 指定アドレス初期表示(入力URL)
                Exit Sub
            End If
            Dim 表示中アドレス As String = Wブラ.CoreWebView2.Source
            If 入力URL <> 表示中アドレス Then
                ローカルHTM表示中 = False
                コマンドブラウザのページ更新待たない(入力URL)
            Else
                ' Entering the address already shown gives this message instead of reloading,
                ' which only Button4 does.
                MsgBox("URLのページは既に表示されています")
            End If
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        コマンドブラウザお気に追加()
    End Sub

    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        コマンドブラウザ登る()
    End Sub

    Friend Function 現在表示中のHTMタイトル() As String
        Return Wブラ.CoreWebView2.DocumentTitle
    End Function

    Friend Function 現在表示中のHTMファイルパス() As String
        Dim fileUrl As String = Wブラ.CoreWebView2.Source
        ' ファイルURIをパスに変換
        Dim fileUri As New Uri(fileUrl)

        ' ローカルパスを取得
        If fileUri.IsFile Then
            Dim ファイルパス As String = fileUri.LocalPath & Uri.UnescapeDataString(fileUri.Fragment)
            Return ファイルパス
        Else
            Console.WriteLine("ファイルURIではありません。")
            Return fileUrl
        End If
    End Function

    Public Async Sub InitializeAsyncこのSUBの完了待たずに進む()
        Console.WriteLine("InitializeAsyncこのSUBの完了待たずに進む　入った")
        Dim 保存先 As String = 宣言.パス_フォルダ_マイドキュ内_実行ファイル保存先()
        ' The user data folder comes from 宣言. Nothing as the first and last arguments keeps the
        ' default runtime and options.
        Dim env As Microsoft.Web.WebView2.Core.CoreWebView2Environment = Await Microsoft.Web.WebView2.Core.CoreWebView2Environment.CreateAsync(Nothing, 保存先, Nothing)
        Await Wブラ.EnsureCoreWebView2Async(env)
        AddHandler Wブラ.CoreWebView2.NewWindowRequested, AddressOf NewWindowRequested
        Console.WriteLine("InitializeAsyncこのSUBの完了待たずに進む　おわった")
    End Sub

    Public Async Sub タイトル更新待たない(ByVal 引ホムペ As ホムペクラス)
        Dim html As String = Await Wブラ.ExecuteScriptAsync("document.documentElement.outerHTML")
        html = System.Text.RegularExpressions.Regex.Unescape(html)
        html = html.Remove(0, 1)
        html = html.Remove(html.Length - 1, 1)
        html = 共通.文字列取得タグ整理(html)
        引ホムペ.タイトル = 標準.文字列取得＿サンドイッチ(html, 共通.モジュタグ.タグ11オグタイトル前, 共通.モジュタグ.タグ12オグタイトル後, 0)
    End Sub

    Private Async Sub コマンドブラウザのページ更新待たない(ByVal アドレス As String)
        Console.WriteLine("コマンドブラウザのページ更新(アドレス As String)")
        Console.WriteLine("アドレス" & アドレス)
        Dim 結果 As String = ""
        ' Navigate refuses an address that is not absolute, such as one without a scheme.
        Try
            Wブラ.CoreWebView2.Navigate(アドレス)
        Catch ex As ArgumentException
            MsgBox("アドレスが正しくありません")
            Exit Sub
        End Try
        ' Navigate has already started, and this Async Sub hands control back to its caller here.
        ' The pool thread waits up to 10000 ms, and the outcome is only written to the console.
        Await Task.Run(Sub()
                           If condition.Wait(10000) Then
                               結果 = "ok"
                           Else
                               結果 = "★★★★メモ★★★★★タイムアウトしました"
                           End If
                       End Sub)
        Console.WriteLine(結果)
    End Sub

End Class
