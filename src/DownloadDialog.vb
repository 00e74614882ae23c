''' <summary>
''' Runs a fetch pass over the group's unfinished threads, reading each one page by page and saving
''' it. A list view shows one row per thread, and two progress bars and a status label track the
''' pass. The constructor loads the list and fills the rows, Shown starts the first pass, Button2
''' starts another, Button3 asks for a stop and Button1 closes. Stopping works through the shared
''' 中断する flag, which the pass checks after Application.DoEvents lets the click through. Each row
''' keeps its thread ID in ToolTipText, and the selection helpers find rows by that text.
''' </summary>
Public Class ダウンロードダイアログ

    Private 俺のグループ As グループクラス                              'グループクラス
    ''' <summary>
    ''' Reset at the start of each pass and checked before each thread, after each page wait and
    ''' after the last thread.
    ''' </summary>
    Private 中断する As Boolean = False                                 '中断ボタンのための、フラグ

    Private 俺のスレッドリスト As New List(Of スレッドクラス)      '引継ぎスレッドリスト

    Public Sub New(ByVal 引グループ As グループクラス)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        俺のグループ = 引グループ                                        'メインフォームの、スレッドリストを借りる

        俺のスレッドリスト = 引グループ.参照スレッドリスト()
        俺のスレッドリスト = 引グループ.参照未完了スレッドリスト()'取得済みレス百

        リスト初期化()
        画面更新()


    End Sub

    Private Sub ダウンロードダイアログ_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' With no threads the dialog beeps and closes itself at once rather than showing an empty
        ' list.
        If 俺のグループ.スレッド数() > 0 Then
            巡回実行()


        Else
            Beep()
            Close()
            Exit Sub
        End If

    End Sub

    Private Sub リスト初期化()
        LV.FullRowSelect = True
        LV.GridLines = True
        LV.View = View.Details


        Dim clmName01 As New ColumnHeader
        clmName01.Text = "取得レス数"
        clmName01.Width = 80

        Dim clmName02 As New ColumnHeader
        clmName02.Text = "スレッドタイトル"
        clmName02.Width = 800

        Dim colmH() As ColumnHeader = {clmName01, clmName02}
        LV.Columns.AddRange(colmH)

    End Sub


    ''' <summary>
    ''' Rebuilds every row from the list, so counts changed by page reads show up; the first column
    ''' holds the fetched response number and the tooltip holds the thread ID.
    ''' </summary>
    Public Sub 画面更新()
        LV.Items.Clear()

        For Each x In 俺のスレッドリスト

            Dim wLVItem = New ListViewItem()
            wLVItem.Text = x.取得済レス番号.ToString()
            wLVItem.SubItems.Add(x.スレッドタイトル)
            wLVItem.ToolTipText = x.ID()
            LV.Items.Add(wLVItem)

        Next

        LV.Refresh()
        Refresh()
    End Sub

    Public Sub 行選択クリア()

        For Each lvItem As ListViewItem In LV.Items
            lvItem.Selected = False
        Next

    End Sub

    ''' <summary>
    ''' Adds to the current selection without clearing it, so several rows can end up selected; call
    ''' 行選択クリア first when a fresh set is wanted.
    ''' </summary>
    Public Sub 行複数選択(id As String)

        For Each lvItem As ListViewItem In LV.Items

            If lvItem.ToolTipText = id Then
                lvItem.Selected = True
            End If

        Next
    End Sub

    Public Sub 行選択(id As String)

        For Each lvItem As ListViewItem In LV.Items
            lvItem.Selected = False
        Next

        For Each lvItem As ListViewItem In LV.Items

            If lvItem.ToolTipText = id Then
                lvItem.Selected = True
            End If

        Next
    End Sub

    Public Sub 巡回実行()

        '開始準備
        中断する = False
        ' もう一回 stays off while a run is under way, so a click in DoEvents cannot start another.
        Button2.Enabled = False
        ' With 3 threads Maximum is 7 and the loop moves Value from 1 to 2, 3 and 4, leaving the
        ' jump to 7 to 画面更新終了のあと.
        PBプログレス親.Maximum = 俺のスレッドリスト.Count + 4         'ぷろぐれすさんは、最大と１個違いになりますげす
        PBプログレス親.Value = 1
        Refresh()
        LV.Refresh()

        For Each x In 俺のスレッドリスト

            If PBプログレス親.Value < PBプログレス親.Maximum Then PBプログレス親.Value += 1
            Lステータス.Text = x.スレッドタイトル + "をダウンロード中"
            画面更新()
            行選択(x.ID)
            Refresh()
            ' A Button3 click is handled here, so the flag check right after sees it.
            Application.DoEvents()

            If 中断する = True Then
                画面更新中断のとき()
                Button2.Enabled = True
                Exit Sub
            End If

            If x.取得済レス番号 < 1000 Then
                'ここから１０００レス取得の処理
                コマンドスレッド読込(x)
                x.俺のホムペ.ノン尻レス数 = x.取得済レス番号
            End If

            ' A stop during page reading still reaches this save, so pages read so far are kept;
            ' the next pass, or the check after the last thread, then sees the flag and exits.
            x.バイナリ保存()

        Next
        ' A stop during the last thread ends the loop too.
        If 中断する = True Then
            画面更新中断のとき()
            Button2.Enabled = True
            Exit Sub
        End If

        画面更新終了のあと()
        画面更新()
        Dim 全部取得 As Boolean = True
        行選択クリア()
        For Each x In 俺のスレッドリスト
            If x.取得済レス番号 < 1000 Then
                行複数選択(x.ID)
                全部取得 = False
            End If
        Next


        If 全部取得 Then
            Lステータス.Text = "全スレッドのダウンロード成功"
        Else
            Lステータス.Text = "未取得は手動でダウンロードしてください"
        End If
        Button2.Enabled = True

    End Sub

    Public Sub 画面更新中断のとき()

        Lステータス.Text = "中断しました"
        PBプログレス親.Value = 0
        PBプログレス.Value = 0
        画面更新()
        Refresh()

    End Sub

    Public Sub 画面更新終了のあと()
        PBプログレス親.Value = PBプログレス親.Maximum
        PBプログレス.Value = PBプログレス.Maximum
    End Sub

    Public Sub コマンドスレッド読込(ByRef 仮スレッド As スレッドクラス)
        ' Value is set to i + 1 for pages 開始ページ to 20, so the bar reaches at most 21 of 22; a
        ' 開始ページ above 20 reads no page.
        PBプログレス.Maximum = 22
        PBプログレス.Value = 1
        Dim 開始ページ As Integer = 仮スレッド.開始ページ
        For i As Integer = 開始ページ To 20

            System.Threading.Thread.Sleep(2000)

            If 中断する = True Then
                画面更新中断のとき()
                Exit For
            End If

            PBプログレス.Value = i + 1
            Dim 結果 As Integer = 仮スレッド.ページ読込(i)

            ' A result of 1 goes on to the next page, 2 ends this thread's reading, and any other
            ' value only posts a status message before the loop continues.
            Select Case 結果
                Case 1
                Case 2
                    Exit Sub
                Case Else
                    Lステータス.Text = 仮スレッド.スレッドタイトル + "が不明な状態"
            End Select
            Application.DoEvents()
        Next
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        中断する = True
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        巡回実行()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub
End Class
