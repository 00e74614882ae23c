Imports System.Runtime.Serialization

<Serializable()>
Public Class リストクラス

    ''' <summary>
    ''' Entry 0 is the most recently registered page, which 今のホムペ returns as the current page.
    ''' </summary>
    Friend リストウェブ履歴 As List(Of ホムペクラス) = New List(Of ホムペクラス)
    'ホムペクラスである理由は書き込み履歴などからも直接見れるようにしたいから　後伊佐の変換がめんどくさい
    '『ホムペクラス』にした時点でスレッドもこっちもおんなじ

    <OptionalField(VersionAdded:=3)> Friend リスト巡回 As New List(Of ホムペクラス)
    <OptionalField(VersionAdded:=3)> Friend リストお気に As New List(Of ホムペクラス)
    <OptionalField(VersionAdded:=3)> Friend リスト掲示板 As New List(Of ホムペクラス)
    <OptionalField(VersionAdded:=3)> Friend リスト地域 As New List(Of ホムペクラス)
    <OptionalField(VersionAdded:=3)> Friend リストスレッド As New List(Of ホムペクラス)

    <OptionalField(VersionAdded:=3)> Friend リストグループ As New List(Of グループクラス)

    ''' <summary>
    ''' Binary deserialization does not run field initializers, so after loading this field is
    ''' Nothing, not an empty list.
    ''' </summary>
    <NonSerialized()> Public ノンシリかり As New List(Of PointF)

    ''' <summary>
    ''' Call this after deserializing and before any method that loops over these lists without its
    ''' own Nothing check, such as ホムペ取得IDから or 判定含むグループ.
    ''' </summary>
    Friend Sub ヌル回避()
        ' A file saved before these lists were added reads them back as Nothing.
        If IsNothing(リストグループ) = True Then リストグループ = New List(Of グループクラス)
        If IsNothing(リスト巡回) = True Then リスト巡回 = New List(Of ホムペクラス)
        If IsNothing(リストお気に) = True Then リストお気に = New List(Of ホムペクラス)
        If IsNothing(リスト掲示板) = True Then リスト掲示板 = New List(Of ホムペクラス)
        If IsNothing(リスト地域) = True Then リスト地域 = New List(Of ホムペクラス)
        If IsNothing(リストスレッド) = True Then リストスレッド = New List(Of ホムペクラス)
    End Sub

    ''' <summary>
    ''' History duplicates are matched by 一般アドレス here, while the area, board and thread lists below
    ''' match by 識別記号.
    ''' </summary>
    Friend Sub 履歴登録(引ホムペ As ホムペクラス)

        Console.WriteLine("アドレス追加に入りました")

        ' Walking backwards lets RemoveAt run without skipping the entry that shifts into the
        ' removed slot, so every duplicate goes, not just the first.
        For i As Integer = リストウェブ履歴.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リストウェブ履歴(i)
            If s.一般アドレス = 引ホムペ.一般アドレス Then リストウェブ履歴.RemoveAt(i)
        Next

        リストウェブ履歴.Insert(0, 引ホムペ)

        Select Case 共通.爆サイですか(引ホムペ.一般アドレス)

            ' A result of -1, or any value other than 1 to 4, leaves only the history updated.
            Case -1

            Case 1, 2

                For i As Integer = リスト地域.Count - 1 To 0 Step -1
                    Dim s As ホムペクラス = リスト地域(i)
                    If s.識別記号 = 引ホムペ.識別記号 Then リスト地域.RemoveAt(i)
                Next

                リスト地域.Insert(0, 引ホムペ)

            Case 3

                For i As Integer = リスト掲示板.Count - 1 To 0 Step -1
                    Dim s As ホムペクラス = リスト掲示板(i)
                    If s.識別記号 = 引ホムペ.識別記号 Then リスト掲示板.RemoveAt(i)
                Next

                リスト掲示板.Insert(0, 引ホムペ)

            Case 4

                For i As Integer = リストスレッド.Count - 1 To 0 Step -1
                    Dim s As ホムペクラス = リストスレッド(i)
                    If s.識別記号 = 引ホムペ.識別記号 Then リストスレッド.RemoveAt(i)
                Next

                リストスレッド.Insert(0, 引ホムペ)

        End Select

    End Sub

    ''' <summary>
    ''' An empty history gives Nothing, so callers must check before using the result.
    ''' </summary>
    Friend Function 今のホムペ() As ホムペクラス

        If リストウェブ履歴.Count = 0 Then
            Return Nothing
        Else
            Return リストウェブ履歴(0)
        End If

    End Function

    'グループ関連

    Friend Function グループ取得IDから(引id As String) As グループクラス

        For Each s As グループクラス In リストグループ
            If s.ID = 引id Then Return s
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' The lists are searched in a fixed order: history, favourites, threads, boards, areas, then
    ''' patrol. When an ID occurs in several lists, the entry from the earliest list is returned.
    ''' </summary>
    Friend Function ホムペ取得IDから(引id As String) As ホムペクラス

        For Each s As ホムペクラス In リストウェブ履歴
            If s.ID = 引id Then Return s
        Next

        For Each s As ホムペクラス In リストお気に
            If s.ID = 引id Then Return s
        Next

        For Each s As ホムペクラス In リストスレッド
            If s.ID = 引id Then Return s
        Next

        For Each s As ホムペクラス In リスト掲示板
            If s.ID = 引id Then Return s
        Next

        For Each s As ホムペクラス In リスト地域
            If s.ID = 引id Then Return s
        Next

        For Each s As ホムペクラス In リスト巡回
            If s.ID = 引id Then Return s
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Each page goes through 追加スレッドリストに, which inserts at the front, so the group's order comes
    ''' out reversed. Example: group {A, B} makes the thread list start B, A.
    ''' </summary>
    Friend Sub 追加グループをスレッドに(引グループ As グループクラス)

        For Each w As ホムペクラス In 引グループ.俺のホムペリスト
            追加スレッドリストに(w)
        Next

    End Sub

    ''' <summary>
    ''' No duplicate check is made, so adding the same group twice lists it twice.
    ''' </summary>
    Friend Sub 追加グループをグループに(引グループ As グループクラス)
        リストグループ.Insert(0, 引グループ)
    End Sub

    ''' <summary>
    ''' Matching is by ID, so a different instance carrying the same ID is removed as well.
    ''' </summary>
    Friend Sub リスト削除グループ本体(引グループ As グループクラス)

        For i As Integer = リストグループ.Count - 1 To 0 Step -1
            Dim s As グループクラス = リストグループ(i)
            If s.ID = 引グループ.ID Then リストグループ.RemoveAt(i)
        Next

    End Sub

    ''' <summary>
    ''' As with threads, front insertion reverses the group's order in the history.
    ''' </summary>
    Friend Sub 追加グループを履歴に(引グループ As グループクラス)

        For Each w As ホムペクラス In 引グループ.俺のホムペリスト
            追加ウェブ履歴(w)
        Next

    End Sub

    ''' <summary>
    ''' An existing entry with the same 識別記号 is moved to the end, not the front.
    ''' </summary>
    Friend Sub 追加巡回(引ホムペ As ホムペクラス)

        If IsNothing(リスト巡回) = True Then リスト巡回 = New List(Of ホムペクラス)

        For i As Integer = リスト巡回.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リスト巡回(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リスト巡回.RemoveAt(i)
        Next

        リスト巡回.Add(引ホムペ)

    End Sub

    Friend Function グループですID指定(iD As Object) As Boolean

        For Each s As グループクラス In リストグループ
            If s.ID = iD Then Return True
        Next

        Return False

    End Function

    Friend Sub 追加スレッドリストに(引ホムペ As ホムペクラス)

        If IsNothing(リストスレッド) = True Then リストスレッド = New List(Of ホムペクラス)

        For i As Integer = リストスレッド.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リストスレッド(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リストスレッド.RemoveAt(i)
        Next

        リストスレッド.Insert(0, 引ホムペ)

    End Sub

    Friend Sub 追加ウェブ履歴(引ホムペ As ホムペクラス)

        If IsNothing(リストウェブ履歴) = True Then リストウェブ履歴 = New List(Of ホムペクラス)

        For i As Integer = リストウェブ履歴.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リストウェブ履歴(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リストウェブ履歴.RemoveAt(i)
        Next

        リストウェブ履歴.Insert(0, 引ホムペ)

    End Sub

    ''' <summary>
    ''' A thread's count is fetched only when it is also held in favourites, a group or the patrol
    ''' list, and only while ノン尻レス数 is below 1. A thread that already has a count is not fetched
    ''' again.
    ''' </summary>
    Friend Sub 読込済スレッドのレス数更新()

        If IsNothing(リストスレッド) = True Then リストスレッド = New List(Of ホムペクラス)

        For i As Integer = リストスレッド.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リストスレッド(i)
            If 判定含むどれか(s) = True Then
                If s.ノン尻レス数 < 1 Then s.ノン尻レス数取得()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Favourites are checked first, then groups, then patrol, and the search stops at the first
    ''' hit.
    ''' </summary>
    Friend Function 判定含むどれか(引ホムペ As ホムペクラス) As Boolean

        If 判定含むお気に(引ホムペ) = True Then
            Return True
        ElseIf 判定含むグループ(引ホムペ) = True Then
            Return True
        ElseIf 判定含む巡回(引ホムペ) = True Then
            Return True
        Else
            Return False
        End If

    End Function

    Friend Function 判定含むお気に(引ホムペ As ホムペクラス) As Boolean

        For Each s As ホムペクラス In リストお気に
            If s.識別記号 = 引ホムペ.識別記号 Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' Each group answers through its own 判定含むホムペ, which also matches by 識別記号.
    ''' </summary>
    Friend Function 判定含むグループ(引ホムペ As ホムペクラス) As Boolean

        For Each s As グループクラス In リストグループ
            Dim 含む As Boolean = s.判定含むホムペ(引ホムペ)
            If 含む = True Then Return True
        Next

        Return False

    End Function

    Friend Function 判定含む巡回(引ホムペ As ホムペクラス) As Boolean

        For Each s As ホムペクラス In リスト巡回
            If s.識別記号 = 引ホムペ.識別記号 Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' Unlike the thread version, every page of every group qualifies, whether or not it appears in
    ''' any other list.
    ''' </summary>
    Friend Sub 読込済グループのレス数更新()

        If IsNothing(リストグループ) = True Then リストグループ = New List(Of グループクラス)

        For i As Integer = リストグループ.Count - 1 To 0 Step -1
            Dim g As グループクラス = リストグループ(i)
            For Each w As ホムペクラス In g.俺のホムペリスト
                If w.ノン尻レス数 < 1 Then w.ノン尻レス数取得()
            Next
        Next

    End Sub

    Friend Sub 全削除ウェブ履歴()
        リストウェブ履歴 = New List(Of ホムペクラス)
    End Sub

    Friend Sub 全削除お気に()
        リストお気に = New List(Of ホムペクラス)
    End Sub

    Friend Sub 全削除スレッド()
        リストスレッド = New List(Of ホムペクラス)
    End Sub

    Friend Sub 全削除巡回()
        リスト巡回 = New List(Of ホムペクラス)
    End Sub

    'ブックマークとして入る情報、一覧から選んだ段階でそれぞれのホムペが判明するので巡回用とは別
    Friend Sub 追加お気に(引ホムペ As ホムペクラス)

        If IsNothing(リストお気に) = True Then リストお気に = New List(Of ホムペクラス)

        For i As Integer = リストお気に.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リストお気に(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リストお気に.RemoveAt(i)
        Next

        リストお気に.Add(引ホムペ)

    End Sub

    Friend Sub リスト削除お気に(引ホムペ As ホムペクラス)

        For i As Integer = リストお気に.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リストお気に(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リストお気に.RemoveAt(i)
        Next

    End Sub

    Friend Sub リスト削除スレッド(引ホムペ As ホムペクラス)

        For i As Integer = リストスレッド.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リストスレッド(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リストスレッド.RemoveAt(i)
        Next

    End Sub

    Friend Sub リスト削除ウェブ履歴(引ホムペ As ホムペクラス)

        For i As Integer = リストウェブ履歴.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リストウェブ履歴(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リストウェブ履歴.RemoveAt(i)
        Next

    End Sub

    Friend Sub リスト削除巡回(引ホムペ As ホムペクラス)

        For i As Integer = リスト巡回.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リスト巡回(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リスト巡回.RemoveAt(i)
        Next

    End Sub

    ''' <summary>
    ''' The page is removed from every group, but groups that become empty are kept.
    ''' </summary>
    Friend Sub リスト削除グループ(引ホムペ As ホムペクラス)

        For Each g As グループクラス In リストグループ
            For i As Integer = g.俺のホムペリスト.Count - 1 To 0 Step -1
                Dim s As ホムペクラス = g.俺のホムペリスト(i)
                If s.識別記号 = 引ホムペ.識別記号 Then g.俺のホムペリスト.RemoveAt(i)
            Next
        Next

    End Sub

    ''' <summary>
    ''' The page is removed from both the area and board lists, because 履歴登録 files board pages into
    ''' either one depending on their kind.
    ''' </summary>
    Friend Sub リスト削除板(引ホムペ As ホムペクラス)

        For i As Integer = リスト地域.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リスト地域(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リスト地域.RemoveAt(i)
        Next

        For i As Integer = リスト掲示板.Count - 1 To 0 Step -1
            Dim s As ホムペクラス = リスト掲示板(i)
            If s.識別記号 = 引ホムペ.識別記号 Then リスト掲示板.RemoveAt(i)
        Next

    End Sub

End Class


''' <summary>
''' The constructor stores the passed list itself, not a copy, so later changes made through the
''' caller's list also appear in the group.
''' </summary>
<Serializable()>
Public Class グループクラス

    Friend ID As String
    Friend 取得日時 As Date

    Friend 俺のホムペリスト As New List(Of ホムペクラス)

    Friend タイトル As String = "新しいグループ"

    Sub New(引リスト As List(Of ホムペクラス))
        俺のホムペリスト = 引リスト
        取得日時 = Now
        ID = 取得ユニークID()
    End Sub

    Friend Function スレッド数() As Integer

        Return 俺のホムペリスト.Count

    End Function

    Friend Function 判定含むホムペ(引ホムペ As ホムペクラス) As Boolean

        For Each w As ホムペクラス In 俺のホムペリスト

            If w.識別記号 = 引ホムペ.識別記号 Then

                Return True

            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' Nothing is returned when the page list is Nothing or empty, but an empty list when pages
    ''' exist and none qualifies. Null entries, non-threads and threads that cannot be obtained are
    ''' skipped. A thread whose 取得済レス番号 exceeds 999 is also skipped, so 1000 is left out and 999 is
    ''' kept.
    ''' </summary>
    Friend Function 参照未完了スレッドリスト() As List(Of スレッドクラス)

        Dim 出力 As New List(Of スレッドクラス)

        If IsNothing(俺のホムペリスト) = True Then

            Return Nothing

        ElseIf 俺のホムペリスト.Count = 0 Then

            Return Nothing

        End If

        For Each v As ホムペクラス In 俺のホムペリスト

            If IsNothing(v) = True Then Continue For
            If v.スレッドです = False Then Continue For

            Dim 追加するスレッド As スレッドクラス = v.取得スレッドをセット()

            If IsNothing(追加するスレッド) = True Then Continue For

            If 追加するスレッド.取得済レス番号 > 999 Then
            Else
                出力.Add(追加するスレッド)
            End If

        Next


        Return 出力

    End Function

    ''' <summary>
    ''' This is the same walk without the 999 limit, so threads at any reply number are included.
    ''' </summary>
    Friend Function 参照スレッドリスト() As List(Of スレッドクラス)

        Dim 出力 As New List(Of スレッドクラス)

        If IsNothing(俺のホムペリスト) = True Then

            Return Nothing

        ElseIf 俺のホムペリスト.Count = 0 Then

            Return Nothing

        End If

        For Each v As ホムペクラス In 俺のホムペリスト

            If IsNothing(v) = True Then Continue For
            If v.スレッドです = False Then Continue For

            Dim 追加するスレッド As スレッドクラス = v.取得スレッドをセット()

            If IsNothing(追加するスレッド) = True Then Continue For

            出力.Add(追加するスレッド)

        Next


        Return 出力

    End Function

    ''' <summary>
    ''' Example: three pages with the default title give "(3)新しいグループ".
    ''' </summary>
    Friend Function リスト表示用タイトル() As Object
        Dim スレッド数 As Integer = 俺のホムペリスト.Count
        Return "(" & スレッド数 & ")" & タイトル
    End Function

    ''' <summary>
    ''' A page already present by 識別記号 is left where it is, not moved to the front. Null entries in
    ''' the list are skipped during the check.
    ''' </summary>
    Friend Sub ホムペ追加(引ホムペ As ホムペクラス)

        For Each w As ホムペクラス In 俺のホムペリスト

            If IsNothing(w) = True Then Continue For

            If w.識別記号 = 引ホムペ.識別記号 Then Exit Sub

        Next

        俺のホムペリスト.Insert(0, 引ホムペ)

    End Sub

End Class

''' <summary>
''' One post's HTML is cleaned and its anchors are rebuilt in セットレスコード. The numbers of the posts it
''' replies to are gathered in アンカーリスト.
''' </summary>
<Serializable()>
Public Class レスクラス

    Friend コード As String
    Friend レス番号 As Integer
    Friend 名前 As String
    Friend 日付 As Date

    'アンカーで始まる文字列を正式に定め、
    '移動先のレス番号でレス番号順にした後、
    'アンカーを複数含む可能性があるのでリストにする
    Private アンカーリスト As New List(Of Integer)
    'ここ最後に残して最後に入れるアンカー本文

    Private アンカー本文HTMLリスト As New List(Of String)

    ''' <summary>
    ''' Being NonSerialized, this flag reads back as False after loading.
    ''' </summary>
    <NonSerialized()> Friend 除外します As Boolean = False

    Public Sub セット主コード(引コード As String)
        コード = 引コード

        '主コードはアンカーなしでセットされる
        'あと番号もなし
    End Sub

    ''' <summary>
    ''' The steps run in order: cut the trailing part, reject the expand prompt, collapse spaces,
    ''' read the post number, then rebuild the anchors. Any early exit sets 除外します and leaves コード and
    ''' レス番号 unchanged.
    ''' </summary>
    Public Sub セットレスコード(引コード As String)

        ' When the text is longer than the marker plus five characters, it is cut after the first
        ' 削除文字列, keeping the marker itself, and two closing div tags are appended.
        Dim レスコード基 As String = 引コード

        '末尾についているソースクラス下の要素を削除

        Const 削除文字列 As String = "<!-- レス用 -->"

        '文字数として削除文字列の＋5以下なら取得を諦める
        If 削除文字列.Length + 5 < レスコード基.Length = True Then


            レスコード基 = 文字列取得_指定した文字の以前の文字(レスコード基, 削除文字列) & "</div></div>"
        Else

        End If

        ' A post containing this prompt text is marked excluded and is not parsed further.
        If 判定_指定文字列を含む2018(レスコード基, "一つの記事をすべて表示しますか?") = True Then

            除外します = True
            Console.WriteLine("レス一番乗りでで除外")
            Exit Sub

        End If


        '多段スペースは消さないと無駄にコードがでかくなる
        If 判定_指定文字列を含む2018(レスコード基, "") = True Then

            レスコード基 = レスコード基.Replace("    ", " ")
            レスコード基 = レスコード基.Replace("   ", " ")
            レスコード基 = レスコード基.Replace("  ", " ")

            レスコード基 = レスコード基.Replace("</dl> </td>", "")
        End If

        '刻んでいく基準が消されたら終わり
        'レス数取得
        Dim レス番号text As String = 文字列取得＿サンドイッチ(レスコード基, 共通.モジュタグ.タグ31番号前, 共通.モジュタグ.タグ32番号後, 0)
        ' The text between the two number tags must parse as an integer. NumberStyles.Any is used,
        ' so "1,000" passes. Anything else excludes the post.
        If 判定整数かどうか(レス番号text) = True Then
            レス番号 = CInt(レス番号text)
        Else
            除外します = True
            Exit Sub
        End If

        'アンカーリストへの追加
        Dim アンカー分が入る変数 As String
        アンカー分が入る変数 = ""

        'ここまでで主コードかレスコードかそれ以外かの判断ができる

        'アンカー発見時以外に分割できないコード

        Dim 分割アンカーリスト As List(Of String) = 標準.リスト取得＿文字列分割(レスコード基, 共通.モジュタグ.タグ引用変換1)

        ' Fewer than two parts means no anchor marker was found, so コード later takes the whole
        ' cleaned text.
        If 分割アンカーリスト.Count < 2 Then

        Else

            アンカー分が入る変数 = 分割アンカーリスト(0)

            ' Each part after the first began right after a タグ引用変換1 marker. Part 0, the text
            ' before the first anchor, starts the rebuilt code.
            For x As Integer = 1 To 分割アンカーリスト.Count - 1

                '２分割
                Dim 二分割アンカーリスト As List(Of String) = 標準.リスト取得＿文字列２分割(分割アンカーリスト(x), 共通.モジュタグ.タグ引用変換2)

                ' The split happens at the first タグ引用変換2. The part before it is the anchor's
                ' visible text, and the rest holds the reply number between タグ引用変換3 and タグ引用変換4.
                Dim アンカー本文 As String = 二分割アンカーリスト(0)

                ' A range such as 1-2, or an empty anchor, is not a reply number and is not listed.
                Dim アンカーレス番号 As String = 標準.文字列取得＿サンドイッチ(二分割アンカーリスト(1), 共通.モジュタグ.タグ引用変換3, 共通.モジュタグ.タグ引用変換4, 0)

                If 判定整数かどうか(アンカーレス番号) Then アンカーリスト.Add(CInt(アンカーレス番号))

                'アンカーコードを作る時はコアコード＋アンカー本文＋アンカーコードが必要　
                Dim 二分割リスト２つめ As List(Of String) = リスト取得＿文字列２分割(二分割アンカーリスト(1), 共通.モジュタグ.タグ引用変換4)

                ' The text up to and including the first タグ引用変換4 becomes the core of the rebuilt
                ' anchor. The text after it is the post body that follows the anchor.
                Dim コアコード As String = 二分割リスト２つめ(0) & 共通.モジュタグ.タグ引用変換4

                ' Example of assembly: 変換5 + core + 変換6 + visible text + 変換7. The body that
                ' followed the anchor is appended after this HTML in the rebuilt code.
                Dim アンカーHTML As String = 共通.モジュタグ.タグ引用変換5 & コアコード & 共通.モジュタグ.タグ引用変換6 & アンカー本文 & 共通.モジュタグ.タグ引用変換7
                アンカー本文HTMLリスト.Add(アンカーHTML)

                アンカー分が入る変数 = アンカー分が入る変数 & アンカーHTML & 二分割リスト２つめ(1)


            Next

        End If

        ' With no anchors the rebuilt text stays "", so the cleaned text is used as it stands.
        If アンカー分が入る変数 <> "" Then
            コード = アンカー分が入る変数
        Else
            'あそうか主コードでってのはここでいいんだ
            コード = レスコード基
        End If

    End Sub

End Class
