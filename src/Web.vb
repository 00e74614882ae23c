' Static helpers for fetching web pages and sending mail over SMTP. HTML取得 first probes the URL
' with its own request through ウェブページは存在します and GetStatusCode, then downloads and decodes the
' body. It returns an empty string on a status of 400 or more, or on a WebException. Three
' settings-based senders read host, port, timeout, credentials and addresses from 爆設定クラス. Each
' passes them to one low-level sender: plain text, plain text with an attachment, or an HTML body
' read from a Shift_JIS file.
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Net.Mail
Imports System.Web

Public Class ウェブクラス

    Friend Shared Function HTML取得(アドレス As String) As String
        Try
            ' The probe is a separate request, and a WebException with no response is rethrown
            ' from GetStatusCode and ends up in the catch below as "".
            If Not ウェブページは存在します(アドレス) Then Return ""
            Dim a As Byte()
            Using w As New WebClient()
                a = w.DownloadData(アドレス)
            End Using
            ' The bytes are always decoded as UTF-8, whatever charset the page declares.
            Return System.Text.Encoding.UTF8.GetString(a)
        Catch ex As WebException
            Return ""
        End Try
    End Function
    Friend Shared Function ウェブページは存在します(url As String) As Boolean
        ' Clearing the default proxy affects the whole process, so every later WebRequest and
        ' WebClient connects directly.
        WebRequest.DefaultWebProxy = Nothing
        Dim res = GetStatusCode(url)
        ' For example, 404 gives False and 200 gives True.
        If res >= 400 Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Shared Function GetStatusCode(ByVal url As String) As HttpStatusCode
        Dim req As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        Dim res As HttpWebResponse = Nothing
        Dim statusCode As HttpStatusCode

        Try
            res = CType(req.GetResponse(), HttpWebResponse)
            statusCode = res.StatusCode
        Catch ex As WebException
            ' Error statuses such as 404 arrive as a WebException that carries the response, so
            ' the code is read from it. Only failures with no response, such as a connection
            ' error, are rethrown.
            res = CType(ex.Response, HttpWebResponse)
            If res IsNot Nothing Then
                statusCode = res.StatusCode
            Else
                Throw
            End If
        Finally
            ' Closing here releases the connection on both the success path and the error path.
            If res IsNot Nothing Then res.Close()
        End Try

        Return statusCode
    End Function
    Public Shared Function メールhtml送信実行(送信先 As String, ユーザー名 As String, 送信元 As String, パス As String, タイトル As String, 本文 As String,
                                 タイムアウト As Integer, ホスト As String, ポート As Integer, HTML文字列 As String) As String
        Dim E As MailMessage
        Dim SMTPSV As SmtpClient
        ' An empty or malformed address throws here, before anything is sent.
        Try
            E = New MailMessage(送信元, 送信先, タイトル, HTML文字列)
            E.IsBodyHtml = True
        Catch ex As Exception
            Return "送信前にエラー"
        End Try

        SMTPSV = New SmtpClient()
        SMTPSV.Host = ホスト
        SMTPSV.Port = ポート
        SMTPSV.DeliveryMethod = SmtpDeliveryMethod.Network
        SMTPSV.Credentials = New System.Net.NetworkCredential(ユーザー名, パス)
        ' SSL is always on, so the server must accept an encrypted session, which SmtpClient
        ' starts with STARTTLS.
        SMTPSV.EnableSsl = True
        ' Timeout is in milliseconds. When it expires, Send throws an SmtpException, and that
        ' message is returned.
        SMTPSV.Timeout = タイムアウト
        Dim result As String
        Try
            SMTPSV.Send(E)
            result = "成功"
        Catch ex As SmtpException
            result = ex.Message
            Console.WriteLine("res" & result)
        Finally
            ' Disposing the client ends its connection with QUIT.
            SMTPSV.Dispose()
            E.Dispose()
        End Try

        Return result
    End Function
    Public Shared Function メール送信実行添付なし(送信先 As String, ユーザー名 As String, 送信元 As String, パス As String, タイトル As String, 本文 As String,
                                 タイムアウト As Integer, ホスト As String, ポート As Integer) As String
        Console.WriteLine("送信先" & 送信先)
        Console.WriteLine("ユーザー名" & ユーザー名)
        Console.WriteLine("送信元" & 送信元)
        Console.WriteLine("パスワード" & "********")
        Console.WriteLine("タイトル" & タイトル)
        Console.WriteLine("本文" & 本文)
        Console.WriteLine("タイムアウト" & タイムアウト)
        Console.WriteLine("ホスト" & ホスト)
        Console.WriteLine(" ポート" & ポート)
        Dim E As MailMessage
        Dim SMTPSV As SmtpClient
        Try
            E = New MailMessage(送信元, 送信先, タイトル, 本文)
        Catch ex As Exception
            Return "送信前にエラー"
        End Try

        SMTPSV = New SmtpClient()
        SMTPSV.Host = ホスト
        SMTPSV.Port = ポート
        SMTPSV.DeliveryMethod = SmtpDeliveryMethod.Network
        SMTPSV.Credentials = New System.Net.NetworkCredential(ユーザー名, パス)
        SMTPSV.EnableSsl = True
        SMTPSV.Timeout = タイムアウト
        Dim result As String
        Try
            SMTPSV.Send(E)
            result = "成功"
        Catch ex As SmtpException
            result = ex.Message
        Finally
            SMTPSV.Dispose()
            E.Dispose()
        End Try

        Return result
    End Function
    Public Shared Function メール送信実行(送信先 As String, ユーザー名 As String, 送信元 As String, パス As String, タイトル As String, 本文 As String,
                                 タイムアウト As Integer, ホスト As String, ポート As Integer, 添付フルパス As String) As String
        Dim E As MailMessage
        Dim SMTPSV As SmtpClient
        Try
            E = New MailMessage(送信元, 送信先, タイトル, 本文)
            ' Building the attachment opens the file, so a missing or locked path is reported as
            ' 送信前にエラー before any connection is made.
            Dim f As New System.Net.Mail.Attachment(添付フルパス)
            E.Attachments.Add(f)
        Catch ex As Exception
            Return "送信前にエラー"
        End Try

        SMTPSV = New SmtpClient()
        SMTPSV.Host = ホスト
        SMTPSV.Port = ポート
        SMTPSV.DeliveryMethod = SmtpDeliveryMethod.Network
        SMTPSV.Credentials = New System.Net.NetworkCredential(ユーザー名, パス)
        SMTPSV.EnableSsl = True
        SMTPSV.Timeout = タイムアウト
        Dim result As String
        Try
            SMTPSV.Send(E)
            result = "成功"
        Catch ex As SmtpException
            result = ex.Message
        Finally
            SMTPSV.Dispose()
            ' Disposing the message also disposes its attachments and releases the file opened
            ' above.
            E.Dispose()
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Sends a fixed test message using every setting, so a 成功 result confirms the host, port,
    ''' credentials and addresses together.
    ''' </summary>
    Friend Shared Function メールテスト送信(設定 As 爆設定クラス) As String
        Dim 送信先 As String = 設定.GM7送信先
        Dim ユーザー名 = 設定.GM4ユーザー名
        Dim 送信元 As String = 設定.GM5送信元
        Dim パス As String = 設定.GM6パスワード
        Dim タイトル As String = "爆サイブラウザからテスト送信しています"
        Dim 本文 As String = "送信テストに成功しました" & vbCrLf & "メール機能が使えるようになりました" & "　"
        Dim タイムアウト = 設定.GM3タイムアウト
        Dim ホスト As String = 設定.GM1ホスト
        Dim ポート As Integer = 設定.GM2ポート
        Return ウェブクラス.メール送信実行添付なし(送信先, ユーザー名, 送信元, パス, タイトル, 本文, タイムアウト, ホスト, ポート)
    End Function

    ''' <summary>
    ''' Attaches the file at htmパス beside a fixed plain-text body.
    ''' </summary>
    Friend Shared Function メール送信(引タイトル As String, htmパス As String, 設定 As 爆設定クラス) As String
        Dim 送信先 As String = 設定.GM7送信先
        Dim ユーザー名 = 設定.GM4ユーザー名
        Dim 送信元 As String = 設定.GM5送信元
        Dim パス As String = 設定.GM6パスワード
        Dim タイトル As String = 引タイトル
        Dim 本文 As String = "爆サイブラウザから送信しています"
        Dim タイムアウト = 設定.GM3タイムアウト
        Dim ホスト As String = 設定.GM1ホスト
        Dim ポート As Integer = 設定.GM2ポート
        Dim 添付フルパス = htmパス
        Return ウェブクラス.メール送信実行(送信先, ユーザー名, 送信元, パス, タイトル, 本文, タイムアウト, ホスト, ポート, 添付フルパス)
    End Function
    Friend Shared Function メールHTML送信(引タイトル As String, htmパス As String, 設定 As 爆設定クラス) As String
        Dim 送信先 As String = 設定.GM7送信先
        Dim ユーザー名 = 設定.GM4ユーザー名
        Dim 送信元 As String = 設定.GM5送信元
        Dim パス As String = 設定.GM6パスワード
        Dim タイトル As String = 引タイトル
        Dim 本文 As String = "爆サイブラウザから送信しています"
        Dim タイムアウト = 設定.GM3タイムアウト
        Dim ホスト As String = 設定.GM1ホスト
        Dim ポート As Integer = 設定.GM2ポート
        Dim 添付フルパス = htmパス
        Console.WriteLine("送信先" & 送信先)
        Console.WriteLine("ユーザー名" & ユーザー名)
        Console.WriteLine("送信元" & 送信元)
        Console.WriteLine("パスワード" & "********")
        Console.WriteLine("タイトル" & タイトル)
        Console.WriteLine("本文" & 本文)
        Console.WriteLine("タイムアウト" & タイムアウト)
        Console.WriteLine("ホスト" & ホスト)
        Console.WriteLine(" ポート" & ポート)
        Dim HTML文字列 As String = ""
        ' The file is read outside any Try, so a missing file or I/O error throws to the caller
        ' instead of returning an error string.
        Using sr As New StreamReader(添付フルパス, System.Text.Encoding.GetEncoding("Shift_JIS"))
            HTML文字列 = sr.ReadToEnd
        End Using
        Return ウェブクラス.メールhtml送信実行(送信先, ユーザー名, 送信元, パス, タイトル, 本文, タイムアウト, ホスト, ポート, HTML文字列)
    End Function


End Class
