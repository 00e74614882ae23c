''' <summary>
''' A dialog that shows the groups from the settings object as checkable tree nodes under one root,
''' and reports which ones the user chose. The constructor builds the tree through 画面更新. セット履歴 can
''' then pre-check every node whose group ID matches a given list. Button2 copies each checked group
''' into 決定グループリスト and sets 決定しました before closing. Button1 closes and leaves both unchanged.
''' </summary>
Public Class グループ選択ダイアログ
    Dim 俺の設定 As 爆設定クラス
    Friend 決定グループリスト As New Generic.List(Of グループクラス)
    Friend 決定しました As Boolean = False
    Sub New(ByRef 引設定 As 爆設定クラス)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        俺の設定 = 引設定
        画面更新()
        TV.CheckBoxes = True
    End Sub

    Public Sub 画面更新()
        TV.Nodes.Clear()
        Dim root As New TreeNode("登録グループ")
        TV.Nodes.Add(root)
        For Each レコード As グループクラス In 俺の設定.リスト参照グループ()
            Dim m As String = レコード.リスト表示用タイトル()
            ' An empty title gets a placeholder, so every group still has a visible, checkable
            ' node.
            If m = "" Then m = "取得エラー"
            Dim n As New TreeNode(m)
            n.Tag = レコード
            root.Nodes.Add(n)
        Next
        TV.ExpandAll()
        TV.Refresh()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        決定しました = True
        ' Only the root's direct children are read, so a check on the root itself selects nothing.
        For Each n1 As TreeNode In TV.Nodes(0).Nodes
            Try
                If n1.Checked Then
                    Dim q = CType(n1.Tag, グループクラス)
                    決定グループリスト.Add(q)
                End If
            Catch ex As Exception

            End Try
        Next
        Me.Close()
    End Sub

    Friend Sub セット履歴(引リスト As List(Of グループクラス))
        If IsNothing(引リスト) Then
            Return
        End If

        If 引リスト.Count > 0 Then
            ' Every node is walked, including the untagged root, which the Nothing check skips.
            For Each m As TreeNode In 標準.GetAllNodes(Me.TV.Nodes)
                Dim q = CType(m.Tag, グループクラス)
                If Not IsNothing(q) Then
                    For Each w In 引リスト
                        If w.ID = q.ID Then m.Checked = True
                    Next
                End If

            Next

        End If

    End Sub
End Class
