Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's own windows for the tests: an empty data folder, the stand-in site and a
''' message loop in which the program's message boxes, input boxes and dialogs are answered.
''' </summary>
Friend Module テスト補助

    ''' <summary>
    ''' The 設定初期化 test runs this assembly as its own process, since the program ends the process there.
    ''' </summary>
    Sub Main(引数 As String())
        If 引数.Length = 1 AndAlso 引数(0) = "設定初期化" Then
            Dim 窓 = 起動(データを消す:=False)
            応答.Enqueue("Yes")
            クリック(窓.設定初期化ToolStripMenuItem)
        End If
    End Sub

    Friend ReadOnly アプリフォルダ As String = alraro.宣言.パス_フォルダ_マイドキュ内アプリ().ToUpper
    ''' <summary>The texts of the message boxes the program showed, in order.</summary>
    Friend ReadOnly 表示メッセージ As New List(Of String)
    ''' <summary>Answers for the next message boxes ("Yes", "No") and input boxes (the text typed).</summary>
    Friend ReadOnly 応答 As New Queue(Of String)
    ''' <summary>Called for each of the program's own modal dialogs while it is shown.</summary>
    Friend ダイアログ操作 As Action(Of Form)

    Private WithEvents 見張り As System.Windows.Forms.Timer
    Private ReadOnly 操作中 As New HashSet(Of Form)
    Private サイト As Process
    Friend サイトポート As Integer

    ''' <summary>Empties the data folder, points the program at the stand-in site when asked, and starts the main window as the program does, with its first tab.</summary>
    Friend Function 起動(Optional サイトを使う As Boolean = False, Optional データを消す As Boolean = True) As alraro.FMmain
        If データを消す AndAlso Directory.Exists(アプリフォルダ) Then Directory.Delete(アプリフォルダ, True)
        If サイトを使う Then サイト準備()
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        表示メッセージ.Clear()
        応答.Clear()
        ダイアログ操作 = Nothing
        ' A timer fires on the thread that started it, and each test may run on another thread.
        If 見張り IsNot Nothing Then 見張り.Dispose()
        見張り = New System.Windows.Forms.Timer With {.Interval = 100}
        見張り.Start()
        alraro.共通.モジュタグ = New alraro.タグアドクラス
        Dim 窓 As New alraro.FMmain()
        窓.Show()
        待つ(Function() 窓.窓リスト.Count = 1 AndAlso 窓.窓リスト(0).表示準備完了)
        Return 窓
    End Function

    ''' <summary>Runs the message loop until the condition holds; fails after the time limit.</summary>
    Friend Sub 待つ(条件 As Func(Of Boolean), Optional 秒 As Integer = 30)
        Dim 期限 As DateTime = DateTime.Now.AddSeconds(秒)
        Do Until 条件()
            If DateTime.Now > 期限 Then Throw New TimeoutException("condition not met in " & 秒 & " s")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Private Sub 見張り_Tick(sender As Object, e As EventArgs) Handles 見張り.Tick
        For Each 窓 As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not 窓.Modal OrElse 窓.DialogResult <> DialogResult.None Then Continue For
            Dim 本文 As FieldInfo = 窓.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If 本文 IsNot Nothing Then
                表示メッセージ.Add(CStr(本文.GetValue(窓)))
                窓.DialogResult = If(応答.Count > 0, CType([Enum].Parse(GetType(DialogResult), 応答.Dequeue()), DialogResult), DialogResult.OK)
            ElseIf 窓.GetType() Is GetType(Form) Then
                Dim 入力 As TextBox = 窓.Controls.OfType(Of TextBox).First()
                入力.Text = If(応答.Count > 0, 応答.Dequeue(), "")
                窓.DialogResult = DialogResult.OK
            ElseIf ダイアログ操作 IsNot Nothing AndAlso 操作中.Add(窓) Then
                ' Run outside the tick, so that message boxes the action opens are answered too.
                Dim 対象 As Form = 窓
                窓.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        ダイアログ操作(対象)
                                                    Finally
                                                        操作中.Remove(対象)
                                                    End Try
                                                End Sub))
            End If
        Next
    End Sub

    Private Function 空きポート() As Integer
        Dim 空き As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        空き.Start()
        Dim 番号 As Integer = CType(空き.LocalEndpoint, Net.IPEndPoint).Port
        空き.Stop()
        Return 番号
    End Function

    ''' <summary>Runs a stand-in program of stubs/ until the tests end; it is ready once it has printed its first line.</summary>
    Private Function 代替起動(名前 As String, 引数 As String) As Process
        Dim 場所 As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, 名前)
        Dim 代替 = Process.Start(New ProcessStartInfo("mono", """" & 場所 & """ " & 引数) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() 代替.Kill()
        代替.StandardOutput.ReadLine()
        Return 代替
    End Function

    ''' <summary>Starts the stand-in site on a free port once and writes a CTAG.SET naming it.</summary>
    Friend Sub サイト準備()
        If サイト Is Nothing Then
            サイトポート = 空きポート()
            サイト = 代替起動("site.exe", サイトポート.ToString())
        End If
        Dim 設定 As String = alraro.宣言.パス_ファイル_マイドキュ内_設定保存先()
        Directory.CreateDirectory(設定)
        Dim b As String = サイトアドレス()
        Dim xml As String = "<?xml version=""1.0"" encoding=""shift_jis""?><タグアドクラス>" &
            "<アド00爆サイアドレス>" & b & "</アド00爆サイアドレス>" &
            "<アド05エリアトップ>" & b & "areatop/acode=</アド05エリアトップ>" &
            "<アド06エリアヘッダー>" & b & "areaheader/acode=</アド06エリアヘッダー>" &
            "<アド07エリアメニュー>" & b & "areamenu/acode=</アド07エリアメニュー>" &
            "<アド08エリアメイン>" & b & "areamain/acode=</アド08エリアメイン>" &
            "<アド09掲示板>" & b & "thr_tl/acode=</アド09掲示板>" &
            "<アド10スレッド>" & b & "thr_res/acode=</アド10スレッド>" &
            "<アド11個別レス>" & b & "thr_res_show/acode=</アド11個別レス>" &
            "<アド16ぐぐる>http://localhost:" & サイトポート & "/search?q=</アド16ぐぐる>" &
            "<タグ整正2後>&lt;a href=""" & b & "thr_res</タグ整正2後></タグアドクラス>"
        File.WriteAllText(Path.Combine(設定, "CTAG.SET"), xml, Text.Encoding.GetEncoding("shift_jis"))
    End Sub

    Private メール As Process
    Private メールポート As Integer
    Friend ReadOnly メール置場 As String = Path.Combine(Path.GetTempPath(), "alraro-tests-mail")

    ''' <summary>Starts the stand-in mail server (account alraro@localhost, password alraro) once, empties its mail folder and returns its port.</summary>
    Friend Function メール準備() As Integer
        If Directory.Exists(メール置場) Then Array.ForEach(Directory.GetFiles(メール置場), AddressOf File.Delete)
        If メール Is Nothing Then
            メールポート = 空きポート()
            Dim 証明書 As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "smtp", "bin", "cert", "cert.pfx")
            メール = 代替起動("smtp.exe", メールポート & " alraro@localhost alraro """ & メール置場 & """ """ & 証明書 & """")
        End If
        Return メールポート
    End Function

    ''' <summary>The mails the stand-in accepted, as received, oldest first.</summary>
    Friend Function 届いたメール() As String()
        If Not Directory.Exists(メール置場) Then Return {}
        Return Directory.GetFiles(メール置場, "*.eml").OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    Friend Function サイトアドレス() As String
        Return "http://127.0.0.1:" & サイトポート & "/"
    End Function

    ''' <summary>A thread address of the stand-in, as its board pages link it.</summary>
    Friend Function スレッドアドレス(地域 As String, 板1 As String, 板2 As String, スレ As String) As String
        Return サイトアドレス() & "thr_res/acode=" & 地域 & "/ctgid=" & 板1 & "/bid=" & 板2 & "/tid=" & スレ & "/tp=1/"
    End Function

    ''' <summary>Types an address into the current tab's address bar and presses Enter.</summary>
    Friend Sub アドレス入力(窓 As alraro.FMmain, アドレス As String)
        Dim ブラ As alraro.Wブラウザコントロール = 窓.取得現在ブラウザ()
        ブラ.Tアドレス.Text = アドレス
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ブラ.Tアドレス, {New KeyPressEventArgs(ChrW(Keys.Enter))})
    End Sub

    ''' <summary>Presses the mouse on a list and clicks one of its nodes, as the user does.</summary>
    Friend Sub ノードクリック(ツリー As TreeView, ノード As TreeNode, ボタン As MouseButtons)
        Dim 呼ぶ = Sub(名前 As String, 引数 As Object) GetType(TreeView).GetMethod(名前, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ツリー, {引数})
        呼ぶ("OnMouseDown", New MouseEventArgs(ボタン, 1, 0, 0, 0))
        呼ぶ("OnNodeMouseClick", New TreeNodeMouseClickEventArgs(ノード, ボタン, 1, 0, 0))
    End Sub

    ''' <summary>Ticks the first entry of a グループ選択ダイアログ or スレッド選択ダイアログ and presses OK.</summary>
    Friend Sub 最初を選ぶ(選択 As Form)
        CType(選択.Controls.Find("TV", True)(0), TreeView).Nodes(0).Nodes(0).Checked = True
        CType(選択.Controls.Find("Button2", True)(0), Button).PerformClick()
    End Sub

    ''' <summary>Clicks a button or menu item of a form as the user does.</summary>
    Friend Sub クリック(部品 As Object)
        部品.PerformClick()
    End Sub

End Module
