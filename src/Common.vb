' Cleans scraped text, splits search input into terms, issues ID strings, and classifies or
' rewrites addresses by testing them against fragments held on the shared モジュタグ instance. Every
' address test goes through 判定_指定文字列を含む2018. Where one address holds several fragments, the order
' of the tests decides which result wins.
Imports System.Windows.Forms

Module 共通
    Friend モジュタグ As New タグアドクラス
    Friend 積上カウント As Long = 1
    ''' <summary>
    ''' Line breaks are stripped before the three tag substitutions. The last Replace makes one
    ''' non-overlapping pass, so it does not collapse every run of spaces: four spaces become two,
    ''' and three spaces become two.
    ''' </summary>
    Friend Function 文字列取得タグ整理(ByVal 文字列 As String) As String
        '特殊文字を削除
        文字列 = 文字列.Replace(vbCrLf, "")
        文字列 = 文字列.Replace(vbCr, "")
        文字列 = 文字列.Replace(vbLf, "")
        '共通指定文字列から、先使用文字列への置き換え
        文字列 = 文字列.Replace(モジュタグ.タグ整正1前, モジュタグ.タグ整正1後)
        文字列 = 文字列.Replace(モジュタグ.タグ整正2前, モジュタグ.タグ整正2後)
        文字列 = 文字列.Replace(モジュタグ.タグ整正3前, モジュタグ.タグ整正3後)
        'ダブルスペースを半スペースへ
        文字列 = 文字列.Replace("  ", " ")
        Return 文字列
    End Function
    ''' <summary>
    ''' Returns Nothing rather than an empty list, both for an empty input and when every piece is
    ''' blank, so callers must check for Nothing.
    ''' </summary>
    Friend Function 取得検索文字列リスト(ByVal 文字列 As String) As List(Of String)
        If 文字列 = "" Then Return Nothing
        Dim 戻り値 As New List(Of String)
        文字列 = 文字列.Trim
        '全角スペースを半角スペースへ
        文字列 = 文字列.Replace("　", " ")
        戻り値 = 文字列リスト取得_指定文字列で分解(文字列, " ")
        '空白でした場合は、削除
        For 繰り返し As Integer = 戻り値.Count - 1 To 0 Step -1
            Dim 内文字 As String = 戻り値(繰り返し)
            If 内文字 = "" Then
                戻り値.RemoveAt(繰り返し)
            End If
        Next
        If 戻り値.Count = 0 Then
            Return Nothing
        End If
        Return 戻り値
    End Function
    ''' <summary>
    ''' The counter starts at 1 and is incremented before use, so the first ID ends in 2. The
    ''' counter keeps IDs distinct when two calls land in the same millisecond.
    ''' </summary>
    Friend Function 取得ユニークID()
        積上カウント = 積上カウント + 1
        Dim 戻り値 As String = 今のミリ秒() & 積上カウント.ToString
        Return 戻り値
    End Function
#Region "固有"
    ''' <summary>
    ''' Returns -1 for an address outside the site and 0 for a site address of no known kind.
    ''' Otherwise it returns 1 to 5 for the first fragment found, because Select Case True stops at
    ''' the first true case.
    ''' </summary>
    Friend Function 爆サイですか(ByVal アドレス As String) As Integer
        If 判定_指定文字列を含む2018(アドレス, モジュタグ.アド00爆サイアドレス) = True Then
            '"bakusai.com"が含まれていた場合
            Select Case True
                Case 判定_指定文字列を含む2018(アドレス, モジュタグ.アド05エリアトップ)
                    Return 1
                Case 判定_指定文字列を含む2018(アドレス, モジュタグ.アド07エリアメニュー)
                    Return 2
                Case 判定_指定文字列を含む2018(アドレス, モジュタグ.アド09掲示板)
                    Return 3
                Case 判定_指定文字列を含む2018(アドレス, モジュタグ.アド10スレッド)
                    Return 4
                Case 判定_指定文字列を含む2018(アドレス, モジュタグ.アド11個別レス)
                    Return 5
                Case Else
                    Return 0
            End Select
        Else
            '爆サイアドレスではない場合
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Swaps a top, header or main frame fragment for the menu fragment, checking them in that
    ''' order. Returns an empty string when none of them is present.
    ''' </summary>
    Friend Function 取得切替フレームアドレス(ByVal アドレス As String) As String
        If 判定_指定文字列を含む2018(アドレス, モジュタグ.アド05エリアトップ) = True Then
            Dim 戻アド As String = 文字列置換(アドレス, モジュタグ.アド05エリアトップ, モジュタグ.アド07エリアメニュー)
            Return 戻アド
        End If
        If 判定_指定文字列を含む2018(アドレス, モジュタグ.アド06エリアヘッダー) = True Then
            Dim 戻アド As String = 文字列置換(アドレス, モジュタグ.アド06エリアヘッダー, モジュタグ.アド07エリアメニュー)
            Return 戻アド
        End If
        If 判定_指定文字列を含む2018(アドレス, モジュタグ.アド08エリアメイン) = True Then
            Dim 戻アド As String = 文字列置換(アドレス, モジュタグ.アド08エリアメイン, モジュタグ.アド07エリアメニュー)
            Return 戻アド
        End If
        Return ""
    End Function
    ''' <summary>
    ''' True only when all four key fragments appear anywhere in the URL, in any order.
    ''' </summary>
    Public Function 判定スレッドのアドレスです(ByVal 引URL As String) As Boolean
        If 判定_指定文字列を含む2018(引URL, モジュタグ.アド01キー地域) = False Then Return False
        If 判定_指定文字列を含む2018(引URL, モジュタグ.アド02キー板1) = False Then Return False
        If 判定_指定文字列を含む2018(引URL, モジュタグ.アド03キー板2) = False Then Return False
        If 判定_指定文字列を含む2018(引URL, モジュタグ.アド04キースレ) = False Then Return False
        Return True
    End Function

#End Region
End Module
