''' <summary>
''' Dialog for editing mail settings held in 俺の設定. The constructor copies the settings into seven
''' text boxes. Edits are copied back only when コマンド設定書き戻し runs, which the test-send button does
''' before sending. On a reply of "成功", the test send marks the settings as tested and closes the
''' dialog. Other buttons open web pages or a settings folder through the shell.
''' </summary>
Public Class 設定ダイアログ

    Dim 俺の設定 As 爆設定クラス

    Sub New(ByRef 引設定 As 爆設定クラス)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        俺の設定 = 引設定
        画面更新()

    End Sub


    Friend Sub セットメール画面()
        TabControl1.SelectedIndex = 0
    End Sub

    Friend Sub セット設定画面()
        TabControl1.SelectedIndex = 1
    End Sub

    Public Sub 画面更新()
        TB1ホスト.Text = 俺の設定.GM1ホスト
        TB2ポート.Text = 俺の設定.GM2ポート
        TB3タイムアウト.Text = 俺の設定.GM3タイムアウト
        TB4ユーザー名.Text = 俺の設定.GM4ユーザー名
        TB5送信元.Text = 俺の設定.GM5送信元
        TB6パスワ.Text = 俺の設定.GM6パスワード
        TB7送信先.Text = 俺の設定.GM7送信先
    End Sub

    ''' <summary>
    ''' Text is copied without validation, and edits made after this call are not saved until it
    ''' runs again.
    ''' </summary>
    Public Sub コマンド設定書き戻し()
        俺の設定.GM1ホスト = TB1ホスト.Text
        俺の設定.GM2ポート = TB2ポート.Text
        俺の設定.GM3タイムアウト = TB3タイムアウト.Text
        俺の設定.GM4ユーザー名 = TB4ユーザー名.Text
        俺の設定.GM5送信元 = TB5送信元.Text
        俺の設定.GM6パスワード = TB6パスワ.Text
        俺の設定.GM7送信先 = TB7送信先.Text
    End Sub

    ''' <summary>
    ''' Closes without writing back, so unsaved edits in the text boxes do not reach 俺の設定.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        コマンドGMAIL開く()
    End Sub

    Public Sub コマンドGMAIL開く()
        MsgBox("今からウェブメールのGMAILを開きます" & vbCrLf & "GMAILが開いたら、IMAPを有効にしてください")
        Dim 開くURL As String = "https://mail.google.com/mail/u/1/?ogbl#settings/fwdandpop"
        Process.Start(開くURL)
    End Sub

    ''' <summary>
    ''' The write-back must come first so that the test uses the values currently on screen.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        コマンド設定書き戻し()
        テスト送信()
    End Sub

    Friend Sub テスト送信()
        Dim 返事 As String = ウェブクラス.メールテスト送信(俺の設定)
        Console.WriteLine(返事)
        ' Only the exact reply "成功" counts as success; any other string, including an empty one,
        ' takes the failure branch.
        If 返事 = "成功" Then
            MsgBox("メールの送信に成功しました")
            MsgBox("もしもメールが到着していなければ不明のエラーです" & vbCrLf & "迷惑メール等を探してください")
            俺の設定.判定送信テスト成功済み = True
            ' The success flag is set before closing, so the caller can read it after the dialog
            ' ends.
            Me.Close()
        Else
            MsgBox("メールの送信に失敗しました" & vbCrLf & "パスワード等確認してください")
            Beep()
            Return
        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Gmail設定方法PDFを見る()
    End Sub

    Public Sub Gmail設定方法PDFを見る()
        Dim 開くURL As String = "https://drive.google.com/file/d/FILE_ID_PLACEHOLDER/view?usp=sharing"
        Process.Start(開くURL)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' このPCの設定を開く ボタン
        設定を開く()
    End Sub

    Public Sub 設定を開く()

        Dim Result As MsgBoxResult
        Result = MsgBox("設定フォルダを開きますか？", MsgBoxStyle.YesNo, "確認")
        ' Any answer other than Yes returns before anything is opened.
        If Result = MsgBoxResult.Yes Then

        Else
            Return
        End If

        ' このPCの設定を開く ボタン
        Dim 開くURL As String = 宣言.パス_ファイル_マイドキュ内_設定保存先()
        Process.Start(開くURL)

    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs)
        コマンド設定書き戻し()
    End Sub

End Class
