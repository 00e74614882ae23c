' Holds the mail-sending settings (SMTP host, port, timeout, account and addresses), a little
' display state, and one list object that backs everything else. Apart from the mail setup in
' セット初期メルアド, every method forwards straight to the same-named or matching method of マイリスト. Callers
' therefore reach each stored list, such as history, favourites, threads, patrol and groups,
' through this object, and their behaviour lives in リストクラス.
Option Explicit On

Imports System.Xml.Serialization
<Serializable()>
Public Class 爆設定クラス
    ''' <summary>
    ''' The defaults point to the Gmail SMTP server on port 587, with a timeout value of 10000.
    ''' </summary>
    Friend GM1ホスト As String = "smtp.gmail.com"
    Friend GM2ポート As Integer = 587
    Friend GM3タイムアウト As Integer = 10000

    ''' <summary>
    ''' These start empty and only セット初期メルアド fills them here; it sets three of them and leaves the
    ''' password untouched.
    ''' </summary>
    Friend GM4ユーザー名 As String = ""
    Friend GM5送信元 As String = ""
    Friend GM6パスワード As String = ""
    Friend GM7送信先 As String = ""


    ''' <summary>
    ''' Starts False, and nothing in this class ever changes it.
    ''' </summary>
    Friend 判定送信テスト成功済み As Boolean = False
    Friend 表示中のツリー As Integer = 0
    ''' <summary>
    ''' This instance is created along with the settings object and every list method below works on
    ''' it, so replacing it swaps all lists at once.
    ''' </summary>
    Friend マイリスト As New リストクラス

    Friend Sub セット初期メルアド(Gメルアド As String)
        ' For an address X, the user name becomes "recent:" & X, while the sender and the
        ' recipient are both plain X.
        GM4ユーザー名 = "recent:" & Gメルアド
        GM5送信元 = Gメルアド
        GM7送信先 = Gメルアド

    End Sub

    Friend Sub グループ追加(引グループ As グループクラス)
        マイリスト.追加グループをグループに(引グループ)
    End Sub


    Friend Function リスト参照ウェブ履歴() As List(Of ホムペクラス)
        Return マイリスト.リストウェブ履歴
    End Function
    Friend Function リスト参照地域() As List(Of ホムペクラス)
        Return マイリスト.リスト地域
    End Function
    Friend Function リスト参照掲示板() As List(Of ホムペクラス)
        Return マイリスト.リスト掲示板
    End Function
    Friend Function リスト参照スレッド() As List(Of ホムペクラス)
        Return マイリスト.リストスレッド
    End Function
    Friend Function リスト参照お気に() As List(Of ホムペクラス)
        Return マイリスト.リストお気に
    End Function
    Friend Sub ヌル回避()
        マイリスト.ヌル回避
    End Sub

    Friend Sub ウェブ履歴登録(ホムペ As ホムペクラス)
        マイリスト.履歴登録(ホムペ)
    End Sub

    Friend Function グループ取得IDから(引id As String) As グループクラス
        Return マイリスト.グループ取得IDから(引id)
    End Function
    Friend Function ホムペ取得IDから(引id As String) As ホムペクラス
        Return マイリスト.ホムペ取得IDから(引id)
    End Function

    Friend Sub 追加お気に(引ホムペ As ホムペクラス)
        マイリスト.追加お気に(引ホムペ)
    End Sub
    Friend Sub 追加スレッドリストに(引ホムペ As ホムペクラス)
        マイリスト.追加スレッドリストに(引ホムペ)
    End Sub

    Friend Sub グループ履歴追加(引グループ As グループクラス)
        マイリスト.追加グループを履歴に(引グループ)
    End Sub


    Friend Sub グループスレッド追加(引グループ As グループクラス)
        マイリスト.追加グループをスレッドに(引グループ)
    End Sub
    Friend Sub 履歴リスト追加(引リスト As List(Of ホムペクラス))
        ' Each page is registered on its own, in list order, exactly as ウェブ履歴登録 would do it. An
        ' empty list adds nothing.
        For Each ホムペ As ホムペクラス In 引リスト
            マイリスト.履歴登録(ホムペ)
        Next
    End Sub

    Friend Sub 追加巡回(引ホムペ As ホムペクラス)
        マイリスト.追加巡回(引ホムペ)

    End Sub

    ''' <summary>
    ''' This getter returns IEnumerable, unlike the other getters, which return List.
    ''' </summary>
    Friend Function リスト参照巡回() As IEnumerable(Of ホムペクラス)
        Return マイリスト.リスト巡回
    End Function

    Friend Sub リスト削除巡回(引ホムペ As ホムペクラス)
        マイリスト.リスト削除巡回(引ホムペ)
    End Sub

    Friend Sub リスト削除お気に(引ホムペ As ホムペクラス)
        マイリスト.リスト削除お気に(引ホムペ)
    End Sub
    Friend Sub リスト削除スレッド(引ホムペ As ホムペクラス)
        マイリスト.リスト削除スレッド(引ホムペ)
    End Sub

    Friend Sub リスト削除ウェブ履歴(引ホムペ As ホムペクラス)
        マイリスト.リスト削除ウェブ履歴(引ホムペ)
    End Sub

    Friend Sub リスト削除板(引ホムペ As ホムペクラス)
        マイリスト.リスト削除板(引ホムペ)
    End Sub
    Friend Sub リスト削除グループ本体(引グループ As グループクラス)

        マイリスト.リスト削除グループ本体(引グループ)

    End Sub
    Friend Sub リスト削除グループ(引ホムペ As ホムペクラス)
        マイリスト.リスト削除グループ(引ホムペ)
    End Sub

    Friend Sub リスト全削除ウェブ履歴()
        マイリスト.全削除ウェブ履歴()
    End Sub

    Friend Sub リスト全削除お気に()
        マイリスト.全削除お気に()
    End Sub

    Friend Sub リスト全削除スレッド()
        マイリスト.全削除スレッド()
    End Sub

    Friend Sub リスト全削除巡回()
        マイリスト.全削除巡回()
    End Sub

    Friend Sub 読込済スレッドのレス数更新()
        マイリスト.読込済スレッドのレス数更新
        マイリスト.読込済グループのレス数更新

    End Sub

    Friend Function リスト参照グループ() As List(Of グループクラス)
        Return マイリスト.リストグループ
    End Function

    Friend Function グループですID指定(iD As Object) As Boolean
        Return マイリスト.グループですID指定(iD)

    End Function


    ''' <summary>
    ''' The body is empty, so calling this has no effect.
    ''' </summary>
    Friend Sub 履歴追加ダウンロード(仮スレッド As スレッドクラス)


    End Sub
End Class
