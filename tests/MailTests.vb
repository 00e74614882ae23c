''' <summary>Mail through the stand-in server: the settings dialog's test send, スマホに送る (jobs 19, 20).</summary>
Public Class メールテスト

    ''' <summary>
    ''' Takes the body after the first blank line (CRLF CRLF, four characters), joins its lines and
    ''' decodes it as base64 UTF-8; a body not in base64 throws.
    ''' </summary>
    Private Shared Function 本文(メール As String) As String
        Dim 中身 As String = メール.Substring(メール.IndexOf(vbCrLf & vbCrLf) + 4)
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(中身.Replace(vbCrLf, "")))
    End Function

    ''' <summary>
    ''' Fills the mail settings with the account メール準備 starts, sending to phone@localhost.
    ''' </summary>
    Private Shared Sub 設定する(設定 As alraro.爆設定クラス, ポート As Integer)
        設定.GM1ホスト = "localhost"
        設定.GM2ポート = ポート
        設定.GM4ユーザー名 = "alraro@localhost"
        設定.GM5送信元 = "alraro@localhost"
        設定.GM6パスワード = "alraro"
        設定.GM7送信先 = "phone@localhost"
    End Sub

    <Fact>
    Public Sub 設定ダイアログの送信テストは正しいアカウントでだけ成功済みにする()
        Dim ポート = メール準備()
        Dim 窓 = 起動()
        Try
            ' The sent-test flag as it was before each of the three tries.
            Dim 試行 As New List(Of Boolean)
            ダイアログ操作 = Sub(f)
                               Dim 設定 = TryCast(f, alraro.設定ダイアログ)
                               If 設定 Is Nothing Then Return
                               ' The helper calls this again on later ticks while the dialog stays
                               ' open, so each call is one try; the fourth call closes it.
                               If 試行.Count = 3 Then
                                   設定.Close()
                                   Return
                               End If
                               試行.Add(窓.俺の設定.判定送信テスト成功済み)
                               設定.TB1ホスト.Text = "localhost"
                               設定.TB2ポート.Text = ポート.ToString()
                               設定.TB4ユーザー名.Text = "alraro@localhost"
                               ' First without a sender, then with a wrong password, then right.
                               設定.TB5送信元.Text = If(試行.Count = 1, "", "alraro@localhost")
                               設定.TB6パスワ.Text = If(試行.Count = 2, "wrong", "alraro")
                               設定.TB7送信先.Text = "phone@localhost"
                               設定.Button9.PerformClick()
                           End Sub
            クリック(窓.Gメール設定ToolStripMenuItem)
            ' The flag stayed false through the two failing tries and up to the third.
            Assert.Equal({False, False, False}, 試行)
            Assert.True(窓.俺の設定.判定送信テスト成功済み)
            ' No sender and a wrong password fail with the same message.
            Assert.Equal("メールの送信に失敗しました" & vbCrLf & "パスワード等確認してください", 表示メッセージ(0))
            Assert.Equal("メールの送信に失敗しました" & vbCrLf & "パスワード等確認してください", 表示メッセージ(1))
            Assert.Equal("メールの送信に成功しました", 表示メッセージ(2))
            ' Only the third try reached the server.
            Assert.Equal(1, 届いたメール().Length)
            Assert.Contains("To: phone@localhost", 届いたメール()(0))
            ' The password saved is the one typed last.
            Assert.Equal("alraro", 窓.俺の設定.GM6パスワード)
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 送信テスト前のスマホに送るは設定ダイアログを開くだけ()
        メール準備()
        Dim 窓 = 起動()
        Try
            ' With no successful test yet, each send command only opens the settings dialog.
            Dim 開いた As Integer = 0
            ダイアログ操作 = Sub(f)
                               If Not TypeOf f Is alraro.設定ダイアログ Then Return
                               開いた += 1
                               f.Close()
                           End Sub
            クリック(窓.ToolStripMenuItem2)
            クリック(窓.全タブをスマホに送るToolStripMenuItem)
            ' Once for スマホに送る and once for 全タブをスマホに送る.
            Assert.Equal(2, 開いた)
            Assert.Empty(届いたメール())
        Finally
            窓.Close()
        End Try
    End Sub

    <Fact>
    Public Sub スマホに送るは表示中の保存ページをHTMLメールで送り全タブは保存ページの数だけ送る()
        Dim ポート = メール準備()
        Dim 窓 = 起動(サイトを使う:=True)
        Try
            設定する(窓.俺の設定, ポート)
            窓.俺の設定.判定送信テスト成功済み = True
            ' The flag was set directly above, so sending does not open the settings dialog.
            Dim 一つ目 = スレッドテスト.スレッドを開く(窓, "6001", "大阪の天気スレ")
            クリック(窓.ToolStripButton8)
            待つ(Function() 窓.取得現在ブラウザ().現在表示中のHTMファイルパス() = 一つ目.ファイルパスHTM())
            クリック(窓.ToolStripMenuItem2)
            Dim 保存 = File.ReadAllText(一つ目.ファイルパスHTM(), Text.Encoding.GetEncoding("shift_jis"))
            ' The mail body is the saved page as read in shift_jis, sent as HTML.
            Assert.Equal({保存}, 届いたメール().Select(Function(m) 本文(m)))
            Assert.Contains("Content-Type: text/html", 届いたメール()(0))

            窓.デフォルト窓追加()
            待つ(Function() 窓.取得現在ブラウザ().表示準備完了)
            ' A third tab, opened after this one, shows the site top rather than a saved page.
            Dim 二つ目 = スレッドテスト.スレッドを開く(窓, "6003", "大阪の天気スレ３")
            クリック(窓.ToolStripButton8)
            待つ(Function() 窓.取得現在ブラウザ().現在表示中のHTMファイルパス() = 二つ目.ファイルパスHTM())
            窓.デフォルト窓追加()
            待つ(Function() 窓.取得現在ブラウザ().表示準備完了 AndAlso 窓.取得現在ブラウザ().現在表示中のHTMタイトル() = "爆サイ.com")
            クリック(窓.全タブをスマホに送るToolStripMenuItem)
            ' Only the two tabs with saved pages are sent.
            Assert.Equal("2　通のメール送信を完了しました", 表示メッセージ.Last())
            Dim 二つ目保存 = File.ReadAllText(二つ目.ファイルパスHTM(), Text.Encoding.GetEncoding("shift_jis"))
            ' The mails so far are the first send followed by these two.
            Assert.Equal({保存, 保存, 二つ目保存}, 届いたメール().Select(Function(m) 本文(m)))

            ' With every tab closed there is no page to send.
            Do While 窓.窓リスト.Count > 0
                窓.T窓タブ.SelectedTab = 窓.TP0
                窓.T窓タブ.SelectedIndex = 0
                クリック(窓.取得現在ブラウザ().Button1)
            Loop
            クリック(窓.ToolStripMenuItem2)
            ' With no tabs nothing is sent, and the progress bar is left hidden.
            Assert.Equal(3, 届いたメール().Length)
            Assert.False(窓.PBプログレス.Visible)
        Finally
            窓.Close()
        End Try
    End Sub

End Class
