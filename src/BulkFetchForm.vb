''' <summary>
''' A form that starts from one page and recursively follows each thread's previous-thread and
''' next-thread addresses, listing every thread it reads successfully under a single root in a
''' checkbox tree. Shared lists record the pages already visited (matched by 識別記号, so each page is
''' read once), the threads fetched and the pages picked for download. Showing the form starts the
''' walk, and a right-click menu removes an entry or walks again from it. The download button copies
''' the checked nodes' pages into 決定スレッドリスト, sets ダウンロードする and closes the form, and the caller reads
''' those public fields.
''' </summary>
Public Class 一括取得フォームクラス


    ''' <summary>
    ''' Replaced by every page the walk enters, so after a walk it holds the last page visited, not
    ''' the starting one.
    ''' </summary>
    Private カレントホムペ As ホムペクラス
    Private 俺の設定 As 爆設定クラス
    ''' <summary>
    ''' Taken from the starting page once; it is the root node text on every rebuild.
    ''' </summary>
    Dim 表題 As String

    '起動時
    Public Sub New(ByRef 引ホムペ As ホムペクラス, ByRef 引設定 As 爆設定クラス)
        ' この呼び出しはデザイナーで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        カレントホムペ = 引ホムペ
        俺の設定 = 引設定
        表題 = カレントホムペ.タイトル
        Lステータス.Text = 表題
        画面更新()
        TV.CheckBoxes = True
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Pages whose thread had at least one fetched post after reading.
    ''' </summary>
    Public 決定成功済みホムペリスト As New List(Of ホムペクラス)
    Public 決定スレッドリスト As New List(Of ホムペクラス)
    ''' <summary>
    ''' Fetched threads in walk order; the tree is rebuilt from this list alone.
    ''' </summary>
    Friend 成功済みスレッドリスト As New List(Of スレッドクラス)
    ''' <summary>
    ''' Set True only when the download command closes the form with a selection.
    ''' </summary>
    Friend ダウンロードする = False
    ''' <summary>
    ''' Visited pages; each entry blocks a later walk from reading that 識別記号 again.
    ''' </summary>
    Friend もう読まないホムペリスト As New List(Of ホムペクラス)
    ''' <summary>
    ''' Tag of the last right-clicked node; the root node has no Tag, so right-clicking it leaves
    ''' this Nothing.
    ''' </summary>
    Private 一時ツリークリックホムペ As ホムペクラス
    ''' <summary>
    ''' Rebuilds the whole tree, so any check marks set earlier are lost on each call.
    ''' </summary>
    Public Sub 画面更新()
        TBアドレス.Text = カレントホムペ.一般アドレス()
        TV.Nodes.Clear()
        Dim root As New TreeNode(表題)
        TV.Nodes.Add(root)
        For Each スレ As スレッドクラス In 成功済みスレッドリスト
            Dim ttl = スレ.スレッドタイトル
            If ttl = "" Then ttl = "取得エラー"
            Dim t2 As New TreeNode(ttl)
            t2.Tag = スレ.俺のホムペ
            root.Nodes.Add(t2)
        Next
        TV.ExpandAll()
        Me.TV.Refresh()
    End Sub

    ''' <summary>
    ''' Set by the cancel button and tested only on entry to each recursive step, so a read already
    ''' running finishes first.
    ''' </summary>
    Dim 中止する = False
    Public Sub コマンド取得実行()

        中止する = False


        If IsNothing(カレントホムペ) Then
            Beep()
            Lステータス.Text = "アドレスがヌルでした"
            Me.Close()
        End If
        ' The bar starts at 2 and is advanced by プログレスカウントアップ during the walk.
        Me.PBプログレス.Value = 2
        Me.PBプログレス.Visible = True
        Me.PBプログレス.Refresh()

        Me.Refresh()
        Application.DoEvents()


        ' The return value counts the threads read in this walk.
        Dim row = コマンド前次全部取得実行(カレントホムペ)
        Me.PBプログレス.Value = Me.PBプログレス.Maximum
        Lステータス.Text = row & "のアドレスを取得しました。"
        Me.P探す.BackColor = Color.DarkGray
        Me.PBプログレス.Visible = False
        Bダウンボタン.Visible = True

        '一括で一番上のノードより下をチェックする
        Dim chlist As List(Of TreeNode) = GetAllNodes(TV.Nodes)
        For Each rootnodeChild In chlist
            'ルートノードじゃない子供全部
            rootnodeChild.Checked = True

        Next

    End Sub


    Public Sub チェック更新()


    End Sub

    ''' <summary>
    ''' Returns 0 when cancelled, not a thread, already visited or with no posts, otherwise 1 plus
    ''' the results for the previous and next threads; e.g. starting at B with previous A and next
    ''' C, A's link back to B hits the visited list, so A and C give 1 each and B returns 3.
    ''' </summary>
    Public Function コマンド前次全部取得実行(ByVal 引ホムペ As ホムペクラス) As Integer

        If 中止する = True Then Return 0
        'カレントホムペ エラー？スレッドじゃなかった？ によって
        If 引ホムペ.スレッドです() = False Then
            Return 0
        End If
        カレントホムペ = 引ホムペ
        Me.TBアドレス.Text = 引ホムペ.一般アドレス()
        PBプログレス.Refresh()


        ' Marking the page visited before its neighbours are walked stops the mutual previous/next
        ' links from recursing forever.
        Dim 識別 = 引ホムペ.識別記号

        'カレントホムペ いままで一度でもスレッドか調べたことあるスレッドだったら抜ける
        If もう読まないホムペリスト.Count > 0 Then
            For i = もう読まないホムペリスト.Count - 1 To 0 Step -1
                Dim 件 = もう読まないホムペリスト(i)
                If 件.識別記号 = 識別 Then
                    Return 0
                End If
            Next
        End If


        Dim row As Integer = 1


        Dim スレッド As スレッドクラス
        Dim 前スレアドレス As String
        Dim 次スレアドレス As String


        プログレスカウントアップ()


        スレッド = 引ホムペ.取得既存スレッド()

        もう読まないホムペリスト.Add(引ホムペ)


        ' Page 1 is read only when the thread has no posts yet.
        If スレッド.取得済レス番号 > 0 Then
        Else
            スレッド.ページ読込(1)
        End If

        ' A thread is kept only if the read gave at least one post number.
        If スレッド.取得済レス番号 > 0 Then
            決定成功済みホムペリスト.Add(引ホムペ)
            成功済みスレッドリスト.Add(スレッド)  'コレが実体
        Else
            もう読まないホムペリスト.Add(引ホムペ)
            Return 0
        End If

        前スレアドレス = スレッド.アドレス前スレ
        次スレアドレス = スレッド.アドレス次スレ
        Lステータス.Text = スレッド.スレッドタイトル
        Me.Refresh()


        プログレスカウントアップ()
        画面更新()

        If 前スレアドレス <> "" Then

            プログレスカウントアップ()

            ' Each neighbour is a new page object, and it is walked only when it identifies as a
            ' thread.
            Dim 前スレホムペ As New ホムペクラス(前スレアドレス, "")
            If 前スレホムペ.スレッドです Then row += コマンド前次全部取得実行(前スレホムペ)
        End If

        If 次スレアドレス <> "" Then

            プログレスカウントアップ()


            Dim 次スレホムペ As New ホムペクラス(次スレアドレス, "")
            If 次スレホムペ.スレッドです Then row += コマンド前次全部取得実行(次スレホムペ)
        End If

        ' Lets pending clicks such as cancel run between steps of the walk.
        Application.DoEvents()
        Return row
    End Function

    Public Sub プログレスカウントアップ()
        PBプログレス.Value += 1
        ' On reaching Maximum the value drops back to 1, so the bar cycles during a walk of
        ' unknown length.
        If PBプログレス.Value = PBプログレス.Maximum Then PBプログレス.Value = 1

    End Sub


    Private Sub TV_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TV.NodeMouseClick

        TV.SelectedNode = e.Node
        TV.Focus()


        ' A left click only selects the node.
        Select Case e.Button
            Case MouseButtons.Left
            Case MouseButtons.Right
                一時ツリークリックホムペ = e.Node.Tag
                呼出コマンドCMSツリー()
        End Select
    End Sub

    Private Sub TV_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TV.AfterCheck

        ' Setting a child's Checked raises AfterCheck again, so the change spreads down the whole
        ' subtree.
        For Each 子ノード As TreeNode In e.Node.Nodes

            '子ノードのチェック状態を親ノードのチェック状態と同じにする
            子ノード.Checked = e.Node.Checked
            ' Nodes drawn in ダウンロード済み文字色 stay checked even when their parent is unchecked.
            If 子ノード.ForeColor = ダウンロード済み文字色 Then 子ノード.Checked = True
        Next
    End Sub

    Public Sub 呼出コマンドCMSツリー()
        Dim x, y As Integer
        Dim pt As Point
        pt = Cursor.Position
        x = pt.X
        y = pt.Y
        ' The menu opens at the cursor's screen position.
        Me.CMS.Show(New System.Drawing.Point(x, y))
    End Sub

    Private Sub リストから削除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles リストから削除ToolStripMenuItem.Click
        CMSコマンドリスト削除()

    End Sub

    ''' <summary>
    ''' The visited list is left as it is, so a later walk will not read this thread again unless
    ''' 再取得 is used.
    ''' </summary>
    Public Sub CMSコマンドリスト削除()

        If IsNothing(一時ツリークリックホムペ) Then
            Exit Sub
        End If
        For i = 決定成功済みホムペリスト.Count - 1 To 0 Step -1
            Dim k = 決定成功済みホムペリスト(i)
            If k.識別記号 = 一時ツリークリックホムペ.識別記号 Then
                決定成功済みホムペリスト.RemoveAt(i)
            End If
        Next
        For i = 成功済みスレッドリスト.Count - 1 To 0 Step -1
            If 成功済みスレッドリスト(i).俺のホムペ.識別記号 = 一時ツリークリックホムペ.識別記号 Then
                成功済みスレッドリスト.RemoveAt(i)
            End If
        Next

        画面更新()
    End Sub
    Public Sub CMSコマンド再取得()
        If IsNothing(一時ツリークリックホムペ) Then
            Exit Sub
        End If


        For i = 決定成功済みホムペリスト.Count - 1 To 0 Step -1
            Dim k = 決定成功済みホムペリスト(i)
            If k.識別記号 = 一時ツリークリックホムペ.識別記号 Then
                決定成功済みホムペリスト.RemoveAt(i)
            End If
        Next
        ' The walk reads a thread only once, so this one is taken off the visited list, and off the
        ' fetched list that the walk adds it to again.
        For i = もう読まないホムペリスト.Count - 1 To 0 Step -1
            If もう読まないホムペリスト(i).識別記号 = 一時ツリークリックホムペ.識別記号 Then もう読まないホムペリスト.RemoveAt(i)
        Next
        For i = 成功済みスレッドリスト.Count - 1 To 0 Step -1
            If 成功済みスレッドリスト(i).俺のホムペ.識別記号 = 一時ツリークリックホムペ.識別記号 Then 成功済みスレッドリスト.RemoveAt(i)
        Next

        画面更新()


        PBプログレス.Visible = True
        TBアドレス.Text = 一時ツリークリックホムペ.一般アドレス()

        ' The value is reset to 1 for the new walk.
        PBプログレス.Value = 1


        Dim row = コマンド前次全部取得実行(一時ツリークリックホムペ)
        PBプログレス.Value = PBプログレス.Maximum
        Beep()
        Lステータス.Text = row & "スレッドを追加しました。"
        PBプログレス.Visible = False
        チェック更新()


    End Sub

    Private Sub このアドレスから再取得ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles このアドレスから再取得ToolStripMenuItem.Click
        CMSコマンド再取得()

    End Sub

    Private Sub リストから削除ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles リストから削除ToolStripMenuItem1.Click

        CMSコマンドリスト削除()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        コマンドチェックスレッドダウンロード()

    End Sub

    Public Sub コマンドチェックスレッドダウンロード()
        ' Only direct children of the root are read; a node whose Tag cannot be added is skipped
        ' by the empty Catch.
        For Each t As TreeNode In TV.Nodes(0).Nodes
            Try
                If t.Checked Then
                    Dim h = t.Tag
                    決定スレッドリスト.Add(h)
                End If
            Catch ex As Exception

            End Try
        Next

        Dim yousu = 決定スレッドリスト.Count
        If 決定スレッドリスト.Count > 0 Then
            If MsgBox(yousu & "をダウンロードしますか？", MsgBoxStyle.YesNo, "確認") = MsgBoxResult.Yes Then

                PBプログレス.Visible = True
                ' Each thread gets 20 steps of bar, matching the loop limit of 20 pages in
                ' スレッド更新読込; e.g. 3 threads give Maximum 80, starting at 20.
                PBプログレス.Maximum = yousu * 20 + 20
                PBプログレス.Value = 20
                For Each hoo In 決定スレッドリスト
                    スレッド更新読込(hoo)

                Next

                PBプログレス.Visible = False
                Lステータス.Text = "チェックページをダウンロードしました"
                Beep()
            End If


        Else
            MsgBox("スレッドがチェックされていません")
        End If
    End Sub


    Public Sub スレッド更新読込(ByVal 仮ホムペ As ホムペクラス)

        'その瞬間スレッドデータがない
        Dim スレ表 As スレッドクラス = 仮ホムペ.取得スレッドをセット
        ' Pages are read from 開始ページ up to page 20.
        Dim 開始ページ = スレ表.開始ページ()
        Console.WriteLine("開始ページ" & 開始ページ)
        For i = 開始ページ To 20

            プログレスカウントアップ()
            Dim kotae = スレ表.ページ読込(i)

            Console.WriteLine("スレッド読込i" & i)
            Console.WriteLine("結果何がかえってるねｎ" & kotae)
            ' Only result 1 goes on to the next page; 2 means the end was found, and 0 or any
            ' other value stops the loop.
            Select Case kotae
                Case 0
                    '失敗した不明なエラー
                    Exit For
                Case 1

                Case 2
                    Exit For '成功して終端をみつけた
                Case Else
                    Exit For
            End Select
        Next

        スレ表.バイナリ保存()
        仮ホムペ.ノン尻レス数 = スレ表.取得済レス番号
    End Sub

    Private Sub P探す_Paint(sender As Object, e As PaintEventArgs) Handles P探す.Paint

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        中止する = True
        Lステータス.Text = "キャンセルが押されました"
    End Sub

    Private Sub Bダウンボタン_Click(sender As Object, e As EventArgs) Handles Bダウンボタン.Click


        コマンドグループに登録してダウンロード()

    End Sub

    Public Sub コマンドグループに登録してダウンロード()

        ' With no fetched threads there is nothing in the tree to check.
        If 成功済みスレッドリスト.Count = 0 Then
            Lステータス.Text = "ダウンロードするスレッドがありません"
            Beep()
            Exit Sub
        End If
        ' Only direct children of the root node are read. The empty Catch skips a node whose Tag
        ' cannot be added as a ホムペクラス.
        For Each t As TreeNode In TV.Nodes(0).Nodes
            Try
                If t.Checked Then
                    Dim h = t.Tag
                    決定スレッドリスト.Add(h)
                End If
            Catch ex As Exception

            End Try
        Next

        ' The form closes only when at least one node was checked; otherwise it stays open with a
        ' message.
        If 決定スレッドリスト.Count > 0 Then

            ダウンロードする = True
            Me.Close()
            Return
        Else
            Lステータス.Text = "スレッドがチェックされていません"
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' The walk starts on Shown, so the form and its progress bar are already visible.
    ''' </summary>
    Private Sub 一括取得フォームクラス_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        コマンド取得実行()
    End Sub
End Class
