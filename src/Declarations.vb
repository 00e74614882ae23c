''' <summary>
''' Holds the app-wide file extensions, fixed file names, rounding helpers, the serializable 履歴クラス
''' record, and path builders rooted in the user's Documents folder under アプリフォルダ名. Most path
''' functions combine the app folder with a relative part and upper-case the whole result, so
''' callers comparing paths should expect upper case. パス_フォルダ_マイドキュ内アプリ, パス取得プログラムフォルダ and
''' パス取得ユーザーアプリフォルダ keep the original casing. None of these functions creates a folder; each only
''' builds a string.
''' </summary>
Module 宣言
    Friend Enum リスト種別
        ウェブ履歴
        お気に
        スレッド
        掲示板
        地域
        巡回
        グループ
    End Enum

    Friend 拡張子バイナリ As String = ".bks"
    Friend 拡張子htm As String = ".htm"

    Friend ダウンロード済み文字色 As System.Drawing.Color = Drawing.Color.Gray
    Friend 拡張子_親父 As String = ".HTE"
    Friend 拡張子_帳票 As String = ".HTG"
    Friend 拡張子_動作 As String = ".HTH"
    Friend 拡張子_表紙 As String = ".HTI"
    Friend 拡張子_布袋達リスト As String = ".HTJ"
    Friend 拡張子_パソコン設定 As String = ".HTK"
    Friend 拡張子_カレンダー As String = ".HTL"

    '特殊ファイル名

    Friend アプリフォルダ名 As String = "爆サイ専用ブラウザ"
    ''' <summary>
    ''' Module fields are initialized in declaration order, so this name is built once from the
    ''' extension declared above. Changing 拡張子_パソコン設定 afterwards does not change it.
    ''' </summary>
    Friend パソコン設定保存用ファイル名 As String = "自動保存PC設定" & 拡張子_パソコン設定
    Friend アプリ設定保存用ファイル名 As String = "デフォルト帳票設定" & 拡張子_帳票

    Friend クリップボード布袋達コピー As String = "クリップボード布袋達コピー" & 拡張子_布袋達リスト

    Friend メモ帳MSGファイル名 As String = "メモ帳MSG用.txt"

    Friend Function パス_フォルダ_マイドキュ内エラー() As String
        Dim ドキュメントフォルダA As String = "FILES\エラーログ"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function

#Region "丸め"
    ''' <summary>
    ''' Rounds away from zero at the given decimal place: 1.21 at one place becomes 1.3, and -1.21
    ''' becomes -1.3. A negative place count rounds to tens and above, for example -1 gives
    ''' Ceiling(12.3)=13 and 13/0.1=130 for an input of 123.
    ''' </summary>
    Friend Function 丸め_切り上げ(ByVal 引数値 As Decimal, Optional ByVal 残る桁数_小数以下何位 As Integer = 1) As Decimal
        Dim 倍率 As Decimal = CDec(Math.Pow(10, 残る桁数_小数以下何位))
        If 引数値 > 0 Then
            Return Math.Ceiling(引数値 * 倍率) / 倍率
        Else
            Return Math.Floor(引数値 * 倍率) / 倍率
        End If
    End Function

    ''' <summary>
    ''' Rounds toward zero: 1.29 becomes 1.2 and -1.29 becomes -1.2, because the Floor and Ceiling
    ''' calls are swapped for negatives.
    ''' </summary>
    Friend Function 丸め_切り捨て(ByVal 引数値 As Decimal, Optional ByVal 残る桁数_小数以下何位 As Integer = 1) As Decimal
        Dim 倍率 As Decimal = CDec(Math.Pow(10, 残る桁数_小数以下何位))
        If 引数値 > 0 Then
            Return Math.Floor(引数値 * 倍率) / 倍率
        Else
            Return Math.Ceiling(引数値 * 倍率) / 倍率
        End If
    End Function

    ''' <summary>
    ''' Math.Round on a Decimal defaults to rounding halves to even, so 0.25 at one place gives 0.2
    ''' and 0.35 gives 0.4.
    ''' </summary>
    Friend Function 丸め_偶数丸め(ByVal 引数値 As Decimal, Optional ByVal 残る桁数_小数以下何位 As Integer = 1) As Decimal
        Dim 倍率 As Decimal = CDec(Math.Pow(10, 残る桁数_小数以下何位))
        Return Math.Round(引数値 * 倍率) / 倍率
    End Function

    ''' <summary>
    ''' Rounds halves away from zero through Double arithmetic. For example, 2.45 at one place gives
    ''' Floor(24.5+0.5)=25, which is 2.5, and -2.45 gives Ceiling(-24.5-0.5)=-25, which is -2.5.
    ''' </summary>
    Friend Function 丸め_四捨五入(ByVal 引数値 As Decimal, Optional ByVal 残る桁数_小数以下何位 As Integer = 1) As Decimal
        Dim 戻り値 As Decimal
        Dim 倍率 As Decimal = CDec(Math.Pow(10, 残る桁数_小数以下何位))
        If Not 引数値 < 0 Then
            戻り値 = CDec(Math.Floor(CDbl(引数値 * 倍率) + 0.5) / CDbl(倍率))
        Else
            戻り値 = CDec(Math.Ceiling(CDbl(引数値 * 倍率) - 0.5) / CDbl(倍率))
        End If
        Return 戻り値
    End Function
#End Region

#Region "パス指定"


    ''' <summary>
    ''' The file name is appended after the TEMP folder has been upper-cased, so only the folder
    ''' part is upper case.
    ''' </summary>
    Friend Function メモ帳MSGファイルフルパス() As String
        Return System.IO.Path.Combine(パス_フォルダ_マイドキュ内TEMP(), メモ帳MSGファイル名)
    End Function

    Friend Function パス_フォルダ_マイドキュ内アプリ() As String
        Dim ドキュメントフォルダA As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        Dim ドキュメントフォルダB As String = アプリフォルダ名
        Dim コネクトA As String = System.IO.Path.Combine(ドキュメントフォルダA, ドキュメントフォルダB)
        Return コネクトA
    End Function
    ''' <summary>
    ''' Builds a path under Program Files. It keeps the trailing separator and is not upper-cased.
    ''' </summary>
    Friend Function パス取得プログラムフォルダ() As String
        Dim ドキュメントフォルダA As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles)
        Dim ドキュメントフォルダB As String = "jallavia\" & アプリフォルダ名 & "\"
        Dim コネクトA As String = System.IO.Path.Combine(ドキュメントフォルダA, ドキュメントフォルダB)
        Return コネクトA
    End Function

    Friend Function パス_フォルダ_マイドキュ内_実行ファイル保存先() As String
        Dim ドキュメントフォルダA As String = "PROGRAM"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function
    Friend Function パス_フォルダ_マイドキュ内_HTML保存先() As String
        Dim ドキュメントフォルダA As String = "HTM仮置場"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function
    Friend Function パス_フォルダ_マイドキュ内_バイナリ保存先() As String
        Dim ドキュメントフォルダA As String = "読込ログ"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function

    ''' <summary>
    ''' The file name is part of the combined string, so the whole path, including setting.set, is
    ''' upper-cased.
    ''' </summary>
    Friend Function パス_ファイル_マイドキュ内_爆設定保存先() As String
        Dim ドキュメントフォルダA As String = "設定\setting.set"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function
    ''' <summary>
    ''' Builds on パス_ファイル_マイドキュ内_設定保存先, so DTAG.SET sits in the same 設定 folder as setting.set.
    ''' </summary>
    Friend Function パス_ファイル_マイドキュ内_タグアドデフォルトファイル保存先() As String
        Dim ドキュメントフォルダA As String = "DTAG.SET"
        Dim コネクトA As String = System.IO.Path.Combine(パス_ファイル_マイドキュ内_設定保存先(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function

    Friend Function パス_ファイル_マイドキュ内_設定保存先() As String
        Dim ドキュメントフォルダA As String = "設定"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function
    Friend Function パス_フォルダ_マイドキュ内_カレンダー保存先() As String
        Dim ドキュメントフォルダA As String = "FILES\カレンダー_標準保存先"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function
    Friend Function パス_フォルダ_マイドキュ内_動作設定保存先() As String
        Dim ドキュメントフォルダA As String = "FILES\動作設定_標準保存先"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function

    Friend Function パス_フォルダ_マイドキュ内_帳票設定保存先() As String
        Dim ドキュメントフォルダA As String = "FILES\帳票設定_標準保存先"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function
    ''' <summary>
    ''' Unlike most of its siblings, this folder sits directly under the app folder rather than
    ''' under FILES.
    ''' </summary>
    Friend Function パス_フォルダ_マイドキュ内_見積書保存先() As String
        Dim ドキュメントフォルダA As String = "工程表ファイル_標準保存先"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function
    Friend Function パス_フォルダ_マイドキュ内バックアップ() As String
        Dim ドキュメントフォルダA As String = "FILES\バックアップ"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function
    Friend Function パス_フォルダ_マイドキュ内TEMP() As String
        Dim ドキュメントフォルダA As String = "FILES\TEMP"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function

    ''' <summary>
    ''' This is the parent of the error log, calendar, action, form, backup and TEMP folders built
    ''' above.
    ''' </summary>
    Friend Function パス_フォルダ_マイドキュ内他ファイル() As String
        Dim ドキュメントフォルダA As String = "FILES"
        Dim コネクトA As String = System.IO.Path.Combine(パス_フォルダ_マイドキュ内アプリ(), ドキュメントフォルダA).ToUpper
        Return コネクトA
    End Function
#End Region

    ''' <summary>
    ''' UserApplicationDataフォルダのパスを返す
    ''' </summary>
    ''' <returns></returns> 
    Friend Function パス取得ユーザーアプリフォルダ() As String
        ' Uses the ApplicationData folder. The result ends with a separator and keeps its casing,
        ' unlike the Documents-based paths.
        Dim コネクトA As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        Dim コネクトB As String = "MELTADOR\PROFILE\"
        Dim コネクトC As String = System.IO.Path.Combine(コネクトA, コネクトB)

        Return コネクトC
    End Function

    Friend Function SHELLDeleteFPS() As String
        Dim コネクトA As String = パス取得ユーザーアプリフォルダ()
        Dim コネクトB As String = "HTI0015.config"
        ' The whole path, including the config file name, is upper-cased.
        Dim コネクトC As String = System.IO.Path.Combine(コネクトA, コネクトB).ToUpper
        Return コネクトC
    End Function


End Module

''' <summary>
''' 履歴データのクラスを格納
''' </summary>
''' 
<Serializable>
Public Class 履歴クラス
    ''' <summary>
    ''' The Serializable attribute lets instances pass through BinaryFormatter, as in 拡張.深コピ. Every
    ''' field added here must also be serializable for that to keep working.
    ''' </summary>
    Friend スレッド名 As String
    Friend バイナリパス As String
    Friend HTMLパス As String
    Friend ID As String
    Friend 掲示板 As String
    Friend 地域名 As String
End Class
