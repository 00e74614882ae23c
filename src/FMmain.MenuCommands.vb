' Handlers for the main form's menu and toolbar clicks, most of which pass straight on to command
' methods elsewhere in the class. The rest do the work themselves: clearing the log of the clicked
' tree item, resetting settings by deleting the saved settings file and ending the program,
' opening the settings dialog on its mail or settings page, and writing or reading the tag-address
' XML file in Shift_JIS. Loading a tag file replaces the shared 共通.モジュタグ object, so later readers
' see the loaded values.
Imports System.IO
Imports System.Xml.Serialization


Partial Public Class FMmain
    Inherits System.Windows.Forms.Form


#Region "新タブコマンド"

    ''' <summary>
    ''' Updates the stored reply counts of read threads first, then refreshes layout and controls,
    ''' and only then reloads the current browser, so the reload runs after the screen has been
    ''' refreshed.
    ''' </summary>
    Private Sub ToolStripButton23_Click(ByVal sender As System.Object,
                                        ByVal e As System.EventArgs) Handles ToolStripButton23.Click

        俺の設定.読込済スレッドのレス数更新()

        画面更新リサイズ()
        画面更新コントロール()

        Dim 今ブラ As Wブラウザコントロール = 取得現在ブラウザ()
        ' With no current browser, the refresh above still happens but no reload is attempted.
        If IsNothing(今ブラ) = True Then Exit Sub
        今ブラ.コマンドブラウザリロード()

    End Sub

    Private Sub ダウンロードログを削除ToolStripMenuItem_Click(ByVal sender As System.Object,
                                                               ByVal e As System.EventArgs) _
                                                               Handles ダウンロードログを削除ToolStripMenuItem.Click

        CMSコマンドログ削除()

    End Sub

    Public Sub CMSコマンドログ削除()

        ' 一時ツリークリックホムペ holds the item last clicked in the tree; with none, nothing is deleted and
        ' the screen is not refreshed.
        If IsNothing(一時ツリークリックホムペ) = True Then Exit Sub
        一時ツリークリックホムペ.ログ削除()
        画面更新コントロール()

    End Sub

    Private Sub 設定初期化ToolStripMenuItem_Click(ByVal sender As System.Object,
                                                   ByVal e As System.EventArgs) Handles 設定初期化ToolStripMenuItem.Click
        コマンド設定初期化()
    End Sub

    Public Sub コマンド設定初期化()
        Dim 回答 As MsgBoxResult
        回答 = MsgBox("設定初期化しますか？", MsgBoxStyle.YesNo, "確認")
        ' Only a Yes answer deletes the settings file; End then stops the whole program at once,
        ' skipping normal form closing, so the running settings are not written back.
        If 回答 = MsgBoxResult.Yes Then
            Dim ファイルパス As String = パス_ファイル_マイドキュ内_爆設定保存先()
            ファイル削除(ファイルパス)
            End
        End If

    End Sub

    Private Sub 全タブをスマホに送るToolStripMenuItem_Click(ByVal sender As System.Object,
                                                             ByVal e As System.EventArgs) Handles 全タブをスマホに送るToolStripMenuItem.Click
        コマンド全ブラウザをメール送信()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object,
                                         ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

        コマンドメールHTML送信今スレ()

    End Sub

    Private Sub 現在のスレッドをスマホに送るToolStripMenuItem_Click(ByVal sender As System.Object,
                                                                      ByVal e As System.EventArgs) Handles 現在のスレッドをスマホに送るToolStripMenuItem.Click
        ' Until a send test has succeeded, the first-time mail setup runs instead of the plain
        ' mail settings dialog.
        If 俺の設定.判定送信テスト成功済み = False Then
            コマンドメールの初期設定する()
        Else
            呼出コマンドメール設定ダイアログ()
        End If

    End Sub


    Private Sub Gメール設定ToolStripMenuItem_Click(ByVal sender As System.Object,
                                                    ByVal e As System.EventArgs) Handles Gメール設定ToolStripMenuItem.Click
        呼出コマンドメール設定ダイアログ()
    End Sub

    Public Sub 呼出コマンドメール設定ダイアログ()

        ' A new dialog is built on 俺の設定 for each call; the page is chosen before ShowDialog, which
        ' blocks until the user closes it.
        Dim 設定ダイアログ As New 設定ダイアログ(俺の設定)
        設定ダイアログ.セットメール画面()
        設定ダイアログ.ShowDialog()

    End Sub

    Public Sub 呼出コマンド仕様書設定ダイアログ()

        Dim 設定ダイアログ As New 設定ダイアログ(俺の設定)
        設定ダイアログ.セット設定画面()
        設定ダイアログ.ShowDialog()

    End Sub

    Private Sub ToolStripButton22_Click(ByVal sender As System.Object,
                                        ByVal e As System.EventArgs) Handles ToolStripButton22.Click

        コマンド巡回する()

    End Sub

    Private Sub 仕様書の更新ToolStripMenuItem_Click(ByVal sender As System.Object,
                                                     ByVal e As System.EventArgs)
        呼出コマンド仕様書設定ダイアログ()
    End Sub

    Private Sub グループに追加ToolStripMenuItem_Click(ByVal sender As System.Object,
                                                       ByVal e As System.EventArgs) Handles グループに追加ToolStripMenuItem.Click
        CMSから追加グループ()

    End Sub

    Private Sub デフォルトタグ設定出力ToolStripMenuItem1_Click(ByVal sender As System.Object,
                                                                ByVal e As System.EventArgs)
        コマンドデフォルトタグファイル保存()
    End Sub

    Public Sub コマンドデフォルトタグファイル保存()

        'タグアド生成
        Dim タグ As New タグアドクラス
        ' The object is freshly constructed, so the file receives only the class's built-in
        ' values; False overwrites any existing file.
        Dim 保存先 As String = パス_ファイル_マイドキュ内_タグアドデフォルトファイル保存先()
        Dim 書込 As New XmlSerializer(GetType(タグアドクラス))
        ' Shift_JIS here must match the encoding used when reading this file back.
        Dim sw As New StreamWriter(保存先, False, System.Text.Encoding.GetEncoding("shift_jis"))
        書込.Serialize(sw, タグ)
        sw.Close()

    End Sub

    Public Sub コマンドデフォルトタグファイル読込()

        Dim タグ2 As New タグアドクラス
        Dim 保存先 As String = パス_ファイル_マイドキュ内_タグアドデフォルトファイル保存先()
        Dim 読込 As New XmlSerializer(GetType(タグアドクラス))
        ' Reads the same path with the same encoding; a missing file makes the StreamReader throw,
        ' since no existence check is made.
        Using sr As New System.IO.StreamReader(保存先, System.Text.Encoding.GetEncoding("shift_jis"))
            タグ2 = CType(読込.Deserialize(sr), タグアドクラス)
        End Using

        ' Shows one field as a visible check that the file was read.
        MsgBox(タグ2.アド00爆サイアドレス)

    End Sub

    ''' <summary>
    ''' CTAG.SET in the settings folder is used instead of TAG.SET; without either, the built-in
    ''' values of タグアドクラス stay. A field the file leaves out keeps its built-in value.
    ''' </summary>
    Public Sub コマンドタグファイル読込()
        ' Array order sets priority: CTAG.SET is checked first, and TAG.SET is used only when
        ' CTAG.SET is absent.
        For Each ファイル名 As String In {"CTAG.SET", "TAG.SET"}
            Dim 保存先 As String = Path.Combine(パス_ファイル_マイドキュ内_設定保存先(), ファイル名)
            If 判定_ファイルは存在します(保存先) Then
                Dim 読込 As New XmlSerializer(GetType(タグアドクラス))
                Using sr As New System.IO.StreamReader(保存先, System.Text.Encoding.GetEncoding("shift_jis"))
                    共通.モジュタグ = CType(読込.Deserialize(sr), タグアドクラス)
                End Using
                ' Stops after the first file found so TAG.SET cannot overwrite values loaded from
                ' CTAG.SET.
                Exit Sub
            End If
        Next
    End Sub

    Private Sub デフォルトタグ読込ToolStripMenuItem_Click(ByVal sender As System.Object,
                                                           ByVal e As System.EventArgs)
        コマンドデフォルトタグファイル読込()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object,
                                         ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        CMSコマンドグループ削除()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object,
                                       ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        コマンドトップ表示()

    End Sub

#End Region

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
