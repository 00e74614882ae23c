''' <summary>
''' Shows downloaded threads, or on request the thread entries from the web history, as checkable
''' children of one root node in the tree view. 画面更新 rebuilds the tree from カレントリスト and stores each
''' page object in its node's Tag. セット履歴 pre-checks nodes whose 識別記号 matches a given thread. The
''' confirm button collects the checked children into 決定ホムペリスト and sets 決定しました, while the other
''' button only closes the dialog.
''' </summary>
Public Class スレッド選択ダイアログ
    Private 俺の設定 As 爆設定クラス
    Friend 決定ホムペリスト As New List(Of ホムペクラス)
    Friend 決定しました As Boolean = False
    Friend カレントリスト As New List(Of ホムペクラス)
    Sub New(ByRef 引設定 As 爆設定クラス)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        俺の設定 = 引設定
        カレントリスト = 俺の設定.リスト参照スレッド()
        Call 画面更新()
        TV.CheckBoxes = True
    End Sub
    Sub 画面更新()
        TV.Nodes.Clear()
        Dim ノード As New TreeNode("ダウンロード済みスレッド")
        TV.Nodes.Add(ノード)

        For Each ホムペ In カレントリスト
            Dim 文字 As String = ホムペ.リスト表示用タイトル()
            ' An entry with an empty display title still gets a node, labelled as a fetch error,
            ' so it can still be selected.
            If 文字 = "" Then 文字 = "取得エラー"
            Dim 仮 As New TreeNode(文字)
            仮.Tag = ホムペ
            ノード.Nodes.Add(仮)
        Next

        '全ノード開く
        TV.ExpandAll()
        TV.Refresh()
    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        決定しました = True
        ' Only the direct children of the root node built in 画面更新 are examined.
        Dim Tree = TV.Nodes(0)


        For Each 子ノード As TreeNode In Tree.Nodes
            Try
                If 子ノード.Checked Then
                    Dim 相手ホムペ As ホムペクラス = 子ノード.Tag
                    決定ホムペリスト.Add(相手ホムペ)
                End If
            Catch ex As Exception

            End Try
        Next
        Me.Close()
    End Sub

    Friend Sub ウェブ履歴を表示()

        カレントリスト = New List(Of ホムペクラス)
        For Each 仮 As ホムペクラス In 俺の設定.リスト参照ウェブ履歴()
            Console.WriteLine("仮.タイトル" & 仮.タイトル)
            Console.WriteLine("仮.スレッドです" & 仮.スレッドです)
            Console.WriteLine("仮.一般アドレス" & 仮.一般アドレス)
            ' Only history entries flagged as threads are kept, and the previous list is replaced
            ' rather than extended.
            If 仮.スレッドです Then
                カレントリスト.Add(仮)
            End If
        Next
        Call 画面更新
        Console.WriteLine("カレントリスト.Count" & カレントリスト.Count)
    End Sub
    Friend Sub セット履歴(引リスト As List(Of スレッドクラス))
        If IsNothing(引リスト) Then Exit Sub
        If 引リスト.Count > 0 Then
            For Each TN As TreeNode In 標準.GetAllNodes(TV.Nodes)
                Dim ホムペ As ホムペクラス = TN.Tag
                ' The root node has no Tag, so this skips it.
                If IsNothing(ホムペ) Then Continue For
                For Each 仮 As スレッドクラス In 引リスト
                    If 仮.俺のホムペ.識別記号 = ホムペ.識別記号 Then TN.Checked = True
                Next
            Next
        End If
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub TV_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TV.AfterSelect

    End Sub
End Class
