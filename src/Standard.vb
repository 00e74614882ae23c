''' <summary>
''' Gathers stateless helper functions for a Windows Forms program that handles picture files and
''' folders. They cover Shift_JIS text file reading and writing, marker-based substring extraction,
''' case-insensitive containment and path comparison, decimal rounding, time stamps, folder ancestry
''' walking, parsing of tab-separated text copied from a spreadsheet, and small dialog,
''' window-position and process helpers. Most string searches go through 判定_指定文字列を含む2018, which
''' upper-cases both sides and trims the search word, while positions come from 文字列の出現位置取得, a plain
''' IndexOf. Path helpers normalize by appending a trailing backslash and upper-casing, and 判定親子関係
''' decides ancestry by prefix on those forms; the recursive folder walk and the list filters depend
''' on its return codes. The module has no fields, so no call depends on an earlier one.
''' </summary>
Module 標準
    ''' <summary>
    ''' Shift_JIS stores ASCII and half-width katakana in one byte and most other characters in two,
    ''' so any two-byte character makes the byte count exceed the character count: "AB" gives 2 and
    ''' 2 (False), while "Aあ" gives 2 characters but 3 bytes (True). Value must not be Nothing,
    ''' because GetByteCount rejects a null string.
    ''' </summary>
    Public Function 判定全角混じりです(Value As String) As Boolean
        Dim byteCount As Integer = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(Value)
        Return Not (Len(Value) = byteCount)
    End Function
    ''' <summary>
    ''' Rounds away from zero at the given decimal place: positive values use Ceiling and zero or
    ''' negative values use Floor on the scaled value. With one digit, 1.21 → 12.1 → 13 → 1.3, and
    ''' -1.21 → -12.1 → -13 → -1.3.
    ''' </summary>
    Public Function 丸め_切り上げ(引数値 As Decimal, Optional 残る桁数_小数以下何位 As Integer = 1) As Decimal
        ' The multiplier is 10 raised to the kept digits, computed as Double and converted to
        ' Decimal; 0 keeps whole numbers and a negative count rounds at tens, hundreds and so on.
        Dim 倍率 As Decimal = (10 ^ 残る桁数_小数以下何位)
        If 引数値 > 0 Then
            Return Math.Ceiling(引数値 * 倍率) / 倍率
        Else
            Return Math.Floor(引数値 * 倍率) / 倍率
        End If
    End Function
    ''' <summary>
    ''' Rounds toward zero, the mirror of 丸め_切り上げ: with one digit, 1.29 → 12.9 → Floor 12 → 1.2, and
    ''' -1.29 → -12.9 → Ceiling -12 → -1.2.
    ''' </summary>
    Public Function 丸め_切り捨て(引数値 As Decimal, Optional 残る桁数_小数以下何位 As Integer = 1) As Decimal
        Dim 倍率 As Decimal = (10 ^ 残る桁数_小数以下何位)
        If 引数値 > 0 Then
            Return Math.Floor(引数値 * 倍率) / 倍率
        Else
            Return Math.Ceiling(引数値 * 倍率) / 倍率
        End If
    End Function
    ''' <summary>
    ''' Writes the list as Shift_JIS text and replaces any existing file; an empty list still
    ''' creates the file or truncates it to nothing.
    ''' </summary>
    Public Sub 文字列リストファイル保存(ファイルパス As String, 文字列リスト As List(Of String))
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
        Dim rStr As String = ""
        If 文字列リスト.Count > 0 Then
            For index As Integer = 0 To 文字列リスト.Count - 1
                ' Elements that are empty or consist only of one line break (CRLF, CR or LF) are
                ' skipped, so they add no blank lines.
                If 文字列リスト(index) <> "" Then
                    If 文字列リスト(index) <> vbCrLf Then
                        If 文字列リスト(index) <> vbCr Then
                            If 文字列リスト(index) <> vbLf Then
                                ' Each kept element is preceded by CRLF rather than followed by
                                ' it, so the written text starts with a line break: {"a","","b"}
                                ' becomes CRLF, "a", CRLF, "b", with no trailing break.
                                rStr = rStr & vbCrLf & 文字列リスト(index)
                            End If
                        End If
                    End If
                End If
            Next
        End If
        System.IO.File.WriteAllText(ファイルパス, rStr, enc)
    End Sub
    Friend Function 文字列置換(元の文字列 As String, 前文字列 As String, 後文字列 As String) As String
        Return 元の文字列.Replace(前文字列, 後文字列)
    End Function
    ''' <summary>
    ''' StringReader.ReadLine splits on CRLF, CR or LF alike, so "a" CRLF CRLF "b" yields {"a","b"};
    ''' only zero-length lines are dropped, and lines holding only spaces are kept.
    ''' </summary>
    Public Function 文字列リスト取得_テキストから(引文字列 As String) As List(Of String)
        Dim nList = New List(Of String)
        Dim reader = New IO.StringReader(引文字列)
        '１行ずつ読み込む
        While reader.Peek() > -1
            Dim rLine = reader.ReadLine()
            If IsNothing(rLine) = False Then
                If rLine = "" Then
                    'ヌルは追加せずスルーする
                Else
                    nList.Add(rLine)
                End If
            End If
        End While
        reader.Close()
        Return nList
    End Function

    ''' <summary>
    ''' A missing file yields an empty list instead of an exception; otherwise the lines are decoded
    ''' as Shift_JIS.
    ''' </summary>
    Public Function 文字列リスト取得_ファイルから(ByVal ファイルパス As String) As List(Of String)
        Dim nList = New List(Of String)
        If 判定_ファイルは存在します(ファイルパス) = True Then
            Dim enc = System.Text.Encoding.GetEncoding("shift_jis")
            Dim rLines As String() = System.IO.File.ReadAllLines(ファイルパス, enc)
            If rLines.Length > 0 Then
                nList = rLines.ToList
            End If
        End If
        If nList.Count > 0 Then
            ' Walks backwards so that RemoveAt does not shift the indexes still to be visited; a
            ' forward loop would skip the element after each removed one. Only exactly empty lines
            ' are removed.
            For index = nList.Count - 1 To 0 Step -1
                If nList(index) = "" Then
                    nList.RemoveAt(index)
                End If
            Next
        End If
        Return nList
    End Function
    ''' <summary>
    ''' Reads the whole file as Shift_JIS; a missing file yields "", the same as an empty file, so
    ''' callers cannot tell the two apart.
    ''' </summary>
    Public Function 文字列取得_ファイルから(ByVal ファイルパス As String) As String
        If 判定_ファイルは存在します(ファイルパス) = True Then
            Dim enc = System.Text.Encoding.GetEncoding("shift_jis")
            Dim rStr As String = System.IO.File.ReadAllText(ファイルパス, enc)
            Return rStr
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Returns the largest rectangle with the aspect ratio of 指定サイズ that fits inside 指定範囲, centered
    ''' along the axis with spare room. Integer / in VB yields Double, so the ratios are not
    ''' truncated, and each assignment to the Integer fields rounds .5 to the even neighbor. Both
    ''' sizes need non-zero width and height.
    ''' </summary>
    Public Function レクト_範囲_画像(指定範囲 As Rectangle, 指定サイズ As Size) As Rectangle
        '　アスペクト比視点でＯＫエリアを出力する
        Dim 置く長さは As Integer = 指定サイズ.Width
        Dim 置く幅は As Integer = 指定サイズ.Height
        Dim originx As Integer = 指定範囲.Left
        Dim originy As Integer = 指定範囲.Top

        Dim originw As Integer = 指定範囲.Width
        Dim originh As Integer = 指定範囲.Height

        Dim delta As Rectangle
        ' When the area is wider than the target shape, the height fills and the width shrinks.
        ' For a 200x100 area and a 4x3 size, 0.5 < 0.75, so width = 100*4/3 = 133.3 → 133, height
        ' 100, X = (200-133)/2 = 33.5 → 34, Y = 0.
        If originh / originw < 置く幅は / 置く長さは Then

            delta.Width = originh * 置く長さは / 置く幅は
            delta.Height = originh
            delta.Y = originy + (originh - delta.Height) / 2
            delta.X = originx + (originw - delta.Width) / 2
        Else

            ' Otherwise the width fills: for a 100x200 area and a 4x3 size, width 100, height
            ' 100*3/4 = 75, Y = (200-75)/2 = 62.5 → 62, X = 0.
            delta.Width = originw
            delta.Height = originw * 置く幅は / 置く長さは
            delta.Y = originy + (originh - delta.Height) / 2
            delta.X = originx + (originw - delta.Width) / 2
        End If
        Return delta
    End Function

    ''' <summary>
    ''' Shows a color dialog seeded with 色 and returns the chosen color, or Color.Empty when the
    ''' user cancels; the dialog is disposed before returning in both cases.
    ''' </summary>
    Public Function 色取得(Optional 色 As Color = Nothing) As Color
        Dim dlg As ColorDialog = New ColorDialog
        If IsNothing(色) Then
        Else
            dlg.Color = 色
        End If

        ' The sixteen values fill the dialog's custom color slots: eight light tints, then eight
        ' grays from black upward. RGB packs red into the low byte, which is the layout
        ' CustomColors expects.
        dlg.CustomColors = New Integer() {
            RGB(255, 204, 255),
            RGB(255, 193, 224),
            RGB(255, 209, 209),
            RGB(255, 234, 214),
            RGB(255, 255, 214),
            RGB(204, 255, 229),
            RGB(209, 255, 255),
            RGB(209, 232, 255),
            RGB(0, 0, 0),
            RGB(96, 96, 96),
            RGB(128, 128, 128),
            RGB(160, 160, 160),
            RGB(192, 192, 192),
            RGB(224, 224, 224),
            RGB(238, 238, 238),
            RGB(245, 245, 245)
            }

        Dim rColor As Color = Color.Empty
        If dlg.ShowDialog() = DialogResult.OK Then
            rColor = dlg.Color
        End If
        dlg.Dispose()
        Return rColor
    End Function

    ''' <summary>
    ''' Math.Round on Decimal rounds halves to the even neighbor: with one digit, 1.25 → 12.5 → 12 →
    ''' 1.2, while 1.35 → 13.5 → 14 → 1.4.
    ''' </summary>
    Public Function 丸め_偶数丸め(引数値 As Decimal, Optional 残る桁数_小数以下何位 As Integer = 1) As Decimal

        Dim 倍率 As Decimal = (10 ^ 残る桁数_小数以下何位)
        Return Math.Round(引数値 * 倍率) / 倍率
    End Function
    ''' <summary>
    ''' Returns 13 times the current month times the current day from the local clock, so the value
    ''' changes daily: month 3 and day 10 give 390, and the range is 13 to 4836.
    ''' </summary>
    Function 模範解答() As Integer
        Dim now_datetime As Date
        now_datetime = DateTime.Now
        Dim m As Integer = now_datetime.Month
        Dim d As Integer = now_datetime.Day
        Dim nSEE As Integer = (13 * m * d)
        Return nSEE
    End Function
    ''' <summary>
    ''' Returns True only when the file existed and Delete finished; a missing file returns False
    ''' without calling Delete, and errors from Delete itself, such as a locked file, are not caught
    ''' here.
    ''' </summary>
    Public Function ファイル削除(ByVal ファイルフルパス As String) As Boolean

        If 判定_ファイルは存在します(ファイルフルパス) = True Then
            System.IO.File.Delete(ファイルフルパス)
            Return True
        Else
            Return False
        End If


    End Function
    ''' <summary>
    ''' Uses the MailAddress constructor as the parser: any text it accepts counts as valid,
    ''' including forms with a display name, and a FormatException means invalid. Nothing and "" are
    ''' rejected before parsing.
    ''' </summary>
    Public Function 判定_正しいメールアドレスです(ByVal address As String) As Boolean
        If String.IsNullOrEmpty(address) Then
            Return False
        Else
            Try
                Dim mailAddr = New System.Net.Mail.MailAddress(address)
            Catch ex As FormatException
                'メールアドレスとして不正な時
                Return False
            End Try
            Return True
        End If



    End Function
    Public Function 判定_同じ文字列2018(A As String, B As String) As Boolean
        '2018.10.22 作成　関数
        '引数　２つの文字列をＡＢ渡す
        '戻り値　True - 文字列は同じです　False - 文字列は同じではありません
        '　注意　比較の際大文字に変換してから行い、比較文字列の前後の空白は除去してから行うので前後に空白が入っていても同じと判定します
        If IsNothing(A) Or IsNothing(B) Then
            Return False
        ElseIf A = "" Or B = "" Then
            Return False
        Else
            ' The blank checks above run before trimming, so two Nothing or two "" values are
            ' reported as different, yet "  " and " " both trim to "" and compare equal (True).
            A = A.Trim
            B = B.Trim
            A = A.ToUpper
            B = B.ToUpper
            If StrComp(A, B) = 0 Then
                Return True 'ファイルパスは同じです
            Else
                Return False 'ファイルパスは同じではありません
            End If
        End If
    End Function

    ''' <summary>
    ''' Extracts the number that follows the first occurrence of 前, ending at the next "/" if one
    ''' exists. For "id=42/next" with 前 "id=", the match is at 0 and the text after it is "42/next",
    ''' so the text between "id=" and "/" is "42", which parses and is returned. Any result that
    ''' Decimal.TryParse rejects becomes "".
    ''' </summary>
    Friend Function 文字列取得＿アドレス末尾取得用(文字列 As String, 前 As String) As String
        If 前 = "" Then Return ""
        If 文字列 = "" Then Return ""
        If 文字列.Length < 前.Length Then Return ""
        If 判定_指定文字列を含む2018(文字列, 前) = False Then Return ""
        Dim sasuLength As Integer = 前.Length
        Dim itiIndex As Integer = 文字列の出現位置取得(文字列, 前, 0)
        Dim afterReadIndex As Integer = itiIndex + sasuLength

        Dim s文字列 As String = 文字列取得_削る文頭(文字列, afterReadIndex, True)
        Dim 文字列数値 As String = ""
        ' When the remainder holds a "/", the value comes from 文字列取得＿サンドイッチ on the whole string,
        ' which uses the first 前 and the first "/" after it; otherwise the whole remainder is the
        ' value.
        If 判定_指定文字列を含む2018(s文字列, "/") Then
            文字列数値 = 文字列取得＿サンドイッチ(文字列, 前, "/")
        Else
            文字列数値 = s文字列
        End If

        If 判定数値かどうか(文字列数値) = True Then
            Return 文字列数値
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Returns the text between the markers with the markers put back around it: "x[1]y" with "["
    ''' and "]" gives "[1]". An empty inner text gives "", the same as a failed search.
    ''' </summary>
    Friend Function 文字列取得＿サンドイッチキー含む(文字列 As String, 前 As String, 後 As String) As String

        Dim rHozon As String = 文字列取得＿サンドイッチ(文字列, 前, 後)
        If rHozon = "" Then Return ""
        Return 前 & rHozon & 後
    End Function
    ''' <summary>
    ''' Inserts 挿入文字 in front of the first match at or after 検索開始位置: "abcabc" with "c" and "X" gives
    ''' "abXcabc". An empty search or insert text returns the input unchanged, and "" returns "".
    ''' </summary>
    Friend Function 文字列変換＿指定文字列より前に指定文字挿入(文字列 As String, 検索文字 As String, 挿入文字 As String, Optional 検索開始位置 As Long = 0) As String
        If 検索文字 = "" Then Return 文字列
        If 挿入文字 = "" Then Return 文字列
        If 文字列 = "" Then Return ""
        If 判定_指定文字列を含む2018(文字列, 検索文字) = False Then Return 文字列
        Dim pos As Integer = 文字列の出現位置取得(文字列, 検索文字, 検索開始位置)
        ' The position search matches case and starts at 検索開始位置, so it can miss what the check above found.
        If pos < 0 Then Return 文字列
        Dim rStr As String = 文字列.Insert(pos, 挿入文字)
        Return rStr
    End Function
    ''' <summary>
    ''' Inserts after the first match by adding the match length to its position: "abcabc" with "b"
    ''' and "-" gives "ab-cabc".
    ''' </summary>
    Friend Function 文字列変換＿指定文字列の後に指定文字挿入(文字列 As String, 検索文字 As String, 挿入文字 As String, Optional 検索開始位置 As Long = 0) As String
        If 検索文字 = "" Then Return 文字列
        If 挿入文字 = "" Then Return 文字列
        If 文字列 = "" Then Return ""
        If 判定_指定文字列を含む2018(文字列, 検索文字) = False Then Return 文字列
        '検索文字の文字数を数える
        Dim 検索文字数 As Integer = 検索文字.Length
        If 文字列の出現位置取得(文字列, 検索文字, 検索開始位置) < 0 Then Return 文字列
        Dim 挿入位置 As Integer = 文字列の出現位置取得(文字列, 検索文字, 検索開始位置) + 検索文字数
        Dim rStr As String = 文字列.Insert(挿入位置, 挿入文字)

        Return rStr
    End Function

    ''' <summary>
    ''' Splits at the first separator only and leaves later separators in the second part: "a,b,c"
    ''' with "," gives {"a","b,c"}; with no separator the list has one element.
    ''' </summary>
    Friend Function リスト取得＿文字列２分割(元の文字列 As String, 分割文字列 As String) As List(Of String)
        Dim rAry As String() = 元の文字列.Split(New String() {分割文字列}, 2, System.StringSplitOptions.None)
        Dim rList As List(Of String) = New List(Of String)(rAry)
        Return rList
    End Function

    ''' <summary>
    ''' Splits at every separator and keeps empty parts: "a,,b" gives {"a","","b"}.
    ''' </summary>
    Friend Function リスト取得＿文字列分割(元の文字列 As String, 分割文字列 As String) As List(Of String)
        Dim rAry As String() = 元の文字列.Split(New String() {分割文字列}, System.StringSplitOptions.None)
        Dim rList As List(Of String) = New List(Of String)(rAry)
        Return rList
    End Function
    ''' <summary>
    ''' Returns the text between the first 前 and the first 後 that follows it. The containment checks
    ''' ignore case, but Split is case-sensitive; rList(1) is the part after the first 前, and n(0)
    ''' is the part of it before the first 後. "x[1]y[2]" gives "1", while "a]b[c" gives "" because
    ''' no "]" follows "[".
    ''' </summary>
    Friend Function 文字列取得＿サンドイッチ(文字列 As String, 前 As String, 後 As String, Optional 検索開始位置 As Long = 0) As String
        If 前 = "" Then Return ""
        If 後 = "" Then Return ""
        If 文字列 = "" Then Return ""
        If 判定_指定文字列を含む2018(文字列, 前) = False Then 'という文字列なし
            Return ""
        End If
        If 判定_指定文字列を含む2018(文字列, 後) = False Then
            Return ""
        End If
        Dim rList As List(Of String) = リスト取得＿文字列分割(文字列, 前)
        If rList.Count < 2 Then
            Return ""
        End If
        Dim t As String = rList(1)
        Dim n As List(Of String) = リスト取得＿文字列分割(t, 後)
        If n.Count < 2 Then
            Return ""
        End If
        Return n(0)
    End Function

    ''' <summary>
    ''' IndexOf with a start index returns -1 when the text is absent, and the start must lie
    ''' between 0 and the string length or IndexOf throws. With a string argument the search is
    ''' culture-sensitive and case-sensitive.
    ''' </summary>
    Function 文字列の出現位置取得(文字列 As String, 指定文字列 As String, 開始位置 As Integer) As Integer
        Return 文字列.IndexOf(指定文字列, 開始位置)
    End Function
    ''' <summary>
    ''' Keeps everything up to and including the first 前 and everything from the first 後 onward,
    ''' dropping only the text strictly between them: "a[b]c" gives "a[]c".
    ''' </summary>
    Friend Function 文字列取得＿サンドイッチより内を除外文字列(文字列 As String, 前 As String, 後 As String) As String
        Dim 前側 As String = 文字列取得_指定した文字の以前の文字(文字列, 前)
        Dim 後側 As String = 文字列取得_指定した文字の以降の文字(文字列, 後)
        Return 前側 & 後側
    End Function
    ''' <summary>
    ''' Uses the same split points as the function above but drops the markers too: "a[b]c" gives
    ''' "ac".
    ''' </summary>
    Friend Function 文字列取得＿サンドイッチ以内を除外文字列(文字列 As String, 前 As String, 後 As String) As String
        Dim 前側 As String = 文字列取得_指定した文字のより前の文字(文字列, 前)
        Dim 後側 As String = 文字列取得_指定した文字のより後の文字(文字列, 後)
        Return 前側 & 後側
    End Function

    ''' <summary>
    ''' InStr is 1-based and returns 0 when the marker is absent. Left takes up to and including the
    ''' marker: "a[b]c" with "[" finds 2 and takes 2 - 1 + 1 = 2 characters, "a[". An absent
    ''' one-character marker gives a count of 0 and the result "".
    ''' </summary>
    Public Function 文字列取得_指定した文字の以前の文字(文字列 As String, 指定文字列 As String)
        Dim nLen As Integer = 指定文字列.Length
        Dim rStr As String = Left(文字列, InStr(文字列, 指定文字列) - 1 + nLen)
        Return rStr
    End Function
    ''' <summary>
    ''' Takes the characters before the marker: "a[b]c" with "[" gives "a". The marker must be
    ''' present, because an absent one makes the length -1, which Left rejects.
    ''' </summary>
    Public Function 文字列取得_指定した文字のより前の文字(文字列 As String, 指定文字列 As String)
        Dim rStr As String = Left(文字列, InStr(文字列, 指定文字列) - 1)
        Return rStr
    End Function
    ''' <summary>
    ''' Takes everything from the marker to the end, marker included: "a[b]c" with "]" gives "]c".
    ''' The marker must be present, because Mid rejects a start of 0.
    ''' </summary>
    Public Function 文字列取得_指定した文字の以降の文字(文字列 As String, 指定文字列 As String)
        Dim rStr As String = Mid(文字列, InStr(文字列, 指定文字列))
        Return rStr
    End Function
    ''' <summary>
    ''' Takes what follows the marker: "a[b]c" with "]" starts at 4 + 1 = 5 and gives "c".
    ''' </summary>
    Public Function 文字列取得_指定した文字のより後の文字(文字列 As String, 指定文字列 As String)
        Dim nLen As Integer = 指定文字列.Length
        Dim rStr As String = Mid(文字列, InStr(文字列, 指定文字列) + nLen)
        Return rStr
    End Function

    ''' <summary>
    ''' Trims only the whole string; parts keep their own spaces, and adjacent separators leave
    ''' empty parts, so "a, b,,c" split on "," gives {"a"," b","","c"}.
    ''' </summary>
    Public Function 文字列リスト取得_指定文字列で分解(そのまま文字列 As String, 分解文字列 As String) As List(Of String)
        '「,」　「、」など文字列を渡して、その文字列で文字列を分割します
        'リストの上から要素を取り出して扱ってください
        Dim hensei As String = そのまま文字列.Trim
        Dim ary As String() = hensei.Split(分解文字列)
        Dim rList As List(Of String) = New List(Of String)(ary)
        Return rList
    End Function
    ''' <summary>
    ''' Both branches create the file when it is missing; with 上書きします set to False the text is added
    ''' to the end instead of replacing the file.
    ''' </summary>
    Public Sub アプリ_文字列をテキストファイルに書出(ByVal 文字列 As String, ByVal ファイルパス As String, Optional ByVal 上書きします As Boolean = True)
        'メモ帳で見るまでの一時ファイルを出力する　単純に書き込みたいときはプリント
        'Shift-JISで書き込む
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
        If 上書きします = True Then
            IO.File.WriteAllText(ファイルパス, 文字列, enc)
        Else
            IO.File.AppendAllText(ファイルパス, 文字列, enc)
        End If
    End Sub
    ''' <summary>
    ''' Every character that System.IO.Path reports as invalid in a file name becomes "_". Path
    ''' separators are among them on Windows, so "a/b:c" turns into "a_b_c" and a full path
    ''' collapses into one name.
    ''' </summary>
    Public Function 文字列取得_パス禁止文字置換(パス文字列 As String) As String
        Dim rStr As String = パス文字列
        Dim code = System.IO.Path.GetInvalidFileNameChars()
        For Each c In code
            rStr = rStr.Replace(CStr(c), "_")
        Next
        Return rStr
    End Function
    ''' <summary>
    ''' DataTable.Compute evaluates the text as a data-column expression with no row filter, so
    ''' "1+2*3" gives 7 and returns True. Syntax errors and results that cannot convert to Double
    ''' raise exceptions, and these become False.
    ''' </summary>
    Public Function 判定_計算文字列です(計算文字列 As String) As Boolean

        Dim dt As New System.Data.DataTable
        Try
            Dim rtn As Double = dt.Compute(計算文字列, "")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' On success 格納庫 receives the value and the function returns True; on any exception 格納庫 is set
    ''' to 0 and it returns False, so the ByRef value is always assigned. Results above
    ''' 100000000000000 are replaced by the fixed value 1111111111111111.
    ''' </summary>
    Public Function 計算結果取得_文字列から_格納庫に入る(計算文字列 As String, ByRef 格納庫 As Double) As Boolean
        Dim dt As New System.Data.DataTable
        Try
            格納庫 = dt.Compute(計算文字列, "")
            If 格納庫 > 100000000000000 Then
                格納庫 = 1111111111111111
            End If
            Return True
        Catch ex As Exception
            格納庫 = 0
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Normalizes first: StrConv Narrow turns full-width characters into half-width ones, and
    ''' spaces and CRLF are removed, so "Ａ １２" becomes "A12". Text longer than three characters is
    ''' cleared. Only the first character is tested as a letter, and everything from the second on
    ''' must parse as a whole number, so "A12" comes back unchanged while "AB1" gives "".
    ''' </summary>
    Public Function 文字列_エクセルアドレスチェック済み文字列_NGは空白(文字列 As String) As String
        '空白があっても良いし　半角全角どちらでも良い
        '完全にエクセルアドレスとして問題がなければ 同じものが返ってくる
        '　アルファベット２文字以下　かつ 数値スタートであること
        文字列 = StrConv(文字列, VbStrConv.Narrow)
        文字列 = 文字列.Replace(" ", "")
        文字列 = 文字列.Replace(vbCrLf, "")
        If 文字列.Length > 3 Then 文字列 = ""
        Dim alpha As String = 文字列取得左から(文字列, 1, True)
        Dim num As String = 文字列取得_左から何文字以降全部(文字列, 2, True)
        If System.Text.RegularExpressions.Regex.IsMatch(alpha, "^[a-zA-Z]+$") Then
        Else
            文字列 = ""
        End If
        If 判定整数かどうか(num) = False Then 文字列 = ""
        Return 文字列
    End Function
    ''' <summary>
    ''' Reduces the cell text to at most two lines and then places them: two lines go to 上行 and 下行,
    ''' while a single line goes to 下行 and 上行 is set to "". "a" LF "b" gives "a" and "b"; "a" gives
    ''' "" and "a". The return value is always True.
    ''' </summary>
    Public Function セット上下文字列(セルの文字データ As String, ByRef 書き出す上行 As String, ByRef 書き出す下行 As String) As Boolean
        セルの文字データ = 文字列_最初の改行だけ残した文字列(セルの文字データ)
        Dim u上 = 文字列取得_改行区切り_上行(セルの文字データ)
        Dim u下 = 文字列取得_改行区切り_下行(セルの文字データ)
        If u下 <> "" Then
            書き出す上行 = u上
            書き出す下行 = u下
        Else
            書き出す上行 = ""
            書き出す下行 = u上
        End If
        Return True
    End Function
    ''' <summary>
    ''' Directory.Exists and File.Exists return False rather than throwing for empty, invalid or
    ''' inaccessible paths, so these two checks need no exception handling.
    ''' </summary>
    Public Function 判定_フォルダは存在します(フォルダフルパス As String) As Boolean
        If IO.Directory.Exists(フォルダフルパス) = True Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function 判定_ファイルは存在します(ファイルフルパス As String) As Boolean
        If IO.File.Exists(ファイルフルパス) = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' These functions return local-time stamps with zero-padded fields. "MMdd" gives four digits
    ''' and "HHmmss" gives six on the 24-hour clock, so 9:05:07 in the morning gives "090507";
    ''' 今の日時_数字後 and 今の時間_数値短 return the same format.
    ''' </summary>
    Public Function 今の日時_数字前() As String

        Return Now.ToString("MMdd")
    End Function
    Public Function 今の日時_数字後() As String

        Return Now.ToString("HHmmss")
    End Function
    ''' <summary>
    ''' "yyMMddHHmmss" gives twelve digits with a two-digit year first, so these strings sort in
    ''' time order within one century.
    ''' </summary>
    Public Function 今の日時_数字() As String

        Return Now.ToString("yyMMddHHmmss")
    End Function
    Public Function 今の時間_数値短() As String
        Return Now.ToString("HHmmss")
    End Function
    ''' <summary>
    ''' Opens an existing folder through Process.Start. A missing folder returns False without
    ''' starting anything, and any exception from Process.Start also gives False.
    ''' </summary>
    Public Function FSOフォルダ開く_なければ何もしない(引フォルダパス As String) As Boolean
        If 判定_フォルダは存在します(引フォルダパス) = True Then
        Else
            Return False
        End If
        Try
            Process.Start(引フォルダパス)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Creates a missing folder first. FSOフォルダ作成_例外処理後 returns text, and only "1" means the folder
    ''' was created; error text makes this function return False before it tries to open anything.
    ''' </summary>
    Public Function FSOフォルダ開く_なければ作って開く(引フォルダパス As String) As Boolean
        If 判定_フォルダは存在します(引フォルダパス) = True Then
        Else
            If FSOフォルダ作成_例外処理後(引フォルダパス) = "1" Then
            Else
                Return False
            End If
        End If
        Try
            Process.Start(引フォルダパス)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds hundredths of a second to the twelve-digit stamp, fourteen digits in all; calls within
    ''' the same hundredth return the same text.
    ''' </summary>
    Public Function 今のミリ秒() As String

        Return Now.ToString("yyMMddHHmmssff")
    End Function
    Public Function 今の日時() As String

        Return Now.ToString("yyyy年MM月dd日HH時mm分ss秒")
    End Function
    ''' <summary>
    ''' Returns text even though two branches produce numbers: 0 becomes "0" when the folder already
    ''' exists, 1 becomes "1" after creation, and any exception returns its full ToString text, so
    ''' callers test against "1".
    ''' </summary>
    Public Function FSOフォルダ作成_例外処理後(フォルダフルパス As String) As String
        Try
            If 判定_フォルダは存在します(フォルダフルパス) = True Then
                Return 0
            End If
            System.IO.Directory.CreateDirectory(フォルダフルパス)
            Return 1
        Catch ex As Exception
            Return ex.ToString
        End Try
    End Function

    ''' <summary>
    ''' Tests containment ignoring case and trimming neither side: "Abc" contains "bC" (True), while
    ''' Nothing or "" on either side gives False.
    ''' </summary>
    Public Function 判定_指定文字列を含む2018_数値用トリムなし(文字列 As String, 検索ワード As String) As Boolean
        If IsNothing(文字列) Or IsNothing(検索ワード) Then
            Return False
        ElseIf 文字列 = "" Or 検索ワード = "" Then
            Return False
        Else
            文字列 = 文字列.ToUpper
            検索ワード = 検索ワード.ToUpper
            '             大文字にしておく　小文字などが含まれていても同じ文字列と判定する
            If 文字列.Contains(検索ワード) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Only the search word is trimmed, so "ABC DEF" contains " c ", which is searched as "C". A
    ''' word made only of spaces passes the empty check, trims to "", and String.Contains("") is
    ''' True, so it matches any non-empty text.
    ''' </summary>
    Public Function 判定_指定文字列を含む2018(ByVal 文字列 As String, ByVal 検索ワード As String) As Boolean

        If IsNothing(文字列) Or IsNothing(検索ワード) Then
            Return False
        ElseIf 文字列 = "" Or 検索ワード = "" Then
            Return False
        Else
            検索ワード = 検索ワード.Trim
            文字列 = 文字列.ToUpper
            検索ワード = 検索ワード.ToUpper
            '             大文字にしておく　小文字などが含まれていても同じ文字列と判定する
            If 文字列.Contains(検索ワード) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Applies three filters in order, each using the trimmed, case-insensitive containment test
    ''' above: every AND term must occur, at least one OR term must occur, and no exclusion term may
    ''' occur. Nothing or an empty list turns that filter off, and an empty AND term never counts as
    ''' contained. For "red apple" with AND {"apple"}, OR {"green","red"} and exclusion {"pie"} the
    ''' result is True; adding "apple" to the exclusions makes it False.
    ''' </summary>
    Friend Function 文字列絞込結果ありでした(文字列 As String, あんどリスト As List(Of String), いずれかリスト As List(Of String), 除外リスト As List(Of String)) As Boolean
        '#################################               検索              #################################
        Dim mHit As Boolean
        If IsNothing(あんどリスト) = False Then
            If あんどリスト.Count > 0 Then
                For Each f As String In あんどリスト
                    If 判定_指定文字列を含む2018(文字列, f) = False Then
                        Return False
                    End If
                Next
            End If
        End If
        If IsNothing(いずれかリスト) = False Then
            If いずれかリスト.Count > 0 Then
                mHit = False
                For Each f As String In いずれかリスト
                    If 判定_指定文字列を含む2018(文字列, f) = True Then
                        mHit = True
                        Exit For
                    End If
                Next
                If mHit = False Then
                    Return False
                End If
            End If
        End If

        If IsNothing(除外リスト) = False Then
            If 除外リスト.Count > 0 Then
                For Each f As String In 除外リスト
                    If 判定_指定文字列を含む2018(文字列, f) = True Then
                        Return False
                    End If
                Next
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Flattens the tree depth-first, placing each node before its children: for roots A (with
    ''' children B and C) and D the list is A, B, C, D. The recursion goes as deep as the tree.
    ''' </summary>
    Friend Function GetAllNodes(ByVal Nodes As System.Windows.Forms.TreeNodeCollection) As List(Of TreeNode)
        Dim result As List(Of TreeNode) = New List(Of TreeNode)
        For Each Node As TreeNode In Nodes
            'すべての子ノードに対して、自分自身を再帰呼び出しする
            result.Add(Node)
            If Node.GetNodeCount(False) > 0 Then
                result.AddRange(GetAllNodes(Node.Nodes))
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Performs the same test as 判定_指定文字列を含む2018_数値用トリムなし: both sides are upper-cased and
    ''' containment is checked without trimming.
    ''' </summary>
    Public Function 判定_指定文字列を含む2018トリムなし(ByVal 文字列 As String, ByVal 検索ワード As String) As Boolean

        If IsNothing(文字列) Or IsNothing(検索ワード) Then
            Return False
        ElseIf 文字列 = "" Or 検索ワード = "" Then
            Return False
        Else
            文字列 = 文字列.ToUpper
            検索ワード = 検索ワード.ToUpper
            '大文字にしておく　小文字などが含まれていても同じ文字列と判定する
            If 文字列.Contains(検索ワード) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    Public Function 判定ファイルパス比較(ByVal A As String, ByVal B As String) As Boolean
        '2018.10.22 作成　関数
        A = 関数頭の文字除去(A, " ")
        ' 関数頭の文字除去 passes Nothing through unchanged, so the IsNothing test below still catches it
        ' after the leading space has been removed.
        B = 関数頭の文字除去(B, " ")
        '引数　２つのファイルパスをＡＢ渡す
        '戻り値　True - ファイルパスは同じです　False - ファイルパスは同じではありません
        '　注意　ファイルパスを比較する際大文字に変換してから行いますので大文字と小文字を判定しません
        If IsNothing(A) Or IsNothing(B) Then
            Return False
        ElseIf A = "" Or B = "" Then
            Return False
        Else
            ' Only paths that name existing files are expanded with GetFullPath. So ".\a.txt"
            ' equals "C:\dir\a.txt" only while the current folder is C:\dir and the file exists;
            ' other paths are compared as typed, ignoring case.
            If IO.File.Exists(A) = True Then A = IO.Path.GetFullPath(A)
            If IO.File.Exists(B) = True Then B = IO.Path.GetFullPath(B)
            A = A.ToUpper
            B = B.ToUpper
            If StrComp(A, B, vbTextCompare) = 0 Then
                Return True 'ファイルパスは同じです
            Else
                Return False 'ファイルパスは同じではありません
            End If
        End If
    End Function
    ''' <summary>
    ''' Both bounds are included only when ちょうどはOK is True. With the range 1 to 5, the value 5
    ''' returns False when the flag is False and True when it is True. A reversed range, with 上限値
    ''' below 下限値, always gives False.
    ''' </summary>
    Public Function 判定_数値は範囲内です(ByVal 下限値 As Single, ByVal 上限値 As Single, ByVal 検査値 As Single, ByVal ちょうどはOK As Boolean) As Boolean
        If 上限値 < 下限値 Then Return False
        If 検査値 < 下限値 Then
            Return False
        End If
        If 検査値 > 上限値 Then
            Return False
        End If
        If 検査値 = 上限値 Then
            Return ちょうどはOK
        End If
        If 検査値 = 下限値 Then
            Return ちょうどはOK
        End If
        '--- 範囲内
        Return True
    End Function
    ''' <summary>
    ''' VB Mod keeps the sign of the dividend, so -3 Mod 2 is -1; testing against 0 rather than 1
    ''' makes negative odd numbers count as odd.
    ''' </summary>
    Function 奇数です(ByVal N As Integer) As Boolean
        If N Mod 2 <> 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Parses tab-separated text copied from a spreadsheet into rows of cells. Line breaks are
    ''' unified to LF and trailing LFs dropped; the outer loop builds one row per pass and the inner
    ''' loop builds one cell at a time. A tab ends a cell and an LF ends a row, unless the cell
    ''' began with a double quote, in which case an LF ends the row only right after a quote. Quote
    ''' characters stay in the cell text, and a line break inside a cell is stored as CRLF.
    ''' </summary>
    Public Function リスト取得_エクセルコピー文字(文字列 As String) As List(Of List(Of String))
        '１行（改行を含んでいるならその改行まで）を抽出したものを散らばらせリストにして集めたものがリストに入っている
        'もじれつ:エクセルからコピーした文字列
        Dim nList = New List(Of List(Of String))
        文字列 = 文字列.Replace(vbCrLf, vbLf)
        文字列 = 文字列.Replace(vbCr, vbLf)
        文字列 = 文字列.TrimEnd(vbLf)

        Dim pos As Integer = 0
        ' Worked example: a TAB b LF "x LF y" TAB c gives the rows {"a","b"} and {"x CRLF y" with
        ' its quotes kept, "c"}.
        While pos < 文字列.Length
            Dim tmpList = New List(Of String)
            Dim tmpStr = ""
            Dim inDoubleQuote = False
            While pos < 文字列.Length
                Select Case 文字列(pos)

                    Case vbLf
                        'セルの中の改行
                        If inDoubleQuote Then
                            ' pos - 1 is at least 0 here, because quoted mode is entered only
                            ' after reading a quote. An LF that does not follow a quote falls
                            ' through and is kept in the cell as a line break.
                            Select Case 文字列(pos - 1)
                                Case ControlChars.Quote
                                    inDoubleQuote = False
                                    tmpList.Add(tmpStr)
                                    tmpStr = ""
                                    pos += 1
                                    Exit While
                                Case Else
                            End Select
                        Else
                            '改行の時
                            'セルの終わり
                            tmpList.Add(tmpStr)
                            tmpStr = ""
                            pos += 1
                            Exit While
                        End If
                    ' A tab closes quoted mode; if the cell does not end with a quote, one is
                    ' appended so the stored cell keeps its quotes paired.
                    Case vbTab
                        If inDoubleQuote Then
                            inDoubleQuote = False
                            Select Case 文字列(pos - 1)
                                Case ControlChars.Quote
                                Case Else
                                    tmpStr = tmpStr & ControlChars.Quote
                            End Select
                        End If
                        tmpList.Add(tmpStr)
                        tmpStr = ""
                        pos += 1
                        Continue While
                    ' A quote opens quoted mode only as the first character of a cell; quotes
                    ' later in the cell are kept as ordinary text.
                    Case ControlChars.Quote
                        If tmpStr = "" Then
                            inDoubleQuote = True
                        End If
                End Select
                If 文字列(pos) = vbLf Then
                    tmpStr = tmpStr & vbCrLf
                Else
                    tmpStr = tmpStr & 文字列(pos)
                End If
                ' At the last character the pending cell is added, after any open quote is closed;
                ' the outer loop then adds the row.
                If pos = 文字列.Length - 1 Then
                    If inDoubleQuote Then
                        inDoubleQuote = False
                        If tmpStr.EndsWith(ControlChars.Quote) = False Then
                            tmpStr = tmpStr & ControlChars.Quote
                        End If
                    End If

                    tmpList.Add(tmpStr)
                    tmpStr = ""
                End If
                pos += 1
            End While
            nList.Add(tmpList)
        End While
        Return nList
    End Function
    ''' <summary>
    ''' Returns the containing folder with a trailing backslash: "C:\a\b.jpg" gives "C:\a\". An
    ''' empty path returns "".
    ''' </summary>
    Public Function 文字列フォルダパス取得_ファイルパスから_円有り(引fileフルパス As String) As String
        If 引fileフルパス = "" Then Return ""
        Dim curFolder As String = IO.Path.GetDirectoryName(引fileフルパス)
        If curFolder.EndsWith("\") = False Then
            curFolder = curFolder & "\"
        End If
        Return curFolder
    End Function
    ''' <summary>
    ''' Normalizes breaks to LF and trims outer LFs. Text of one or two lines comes back with LF,
    ''' not CRLF; longer text keeps the first break as CRLF and joins the remaining lines with no
    ''' separator, so "a" LF "b" LF "c" gives "a" CRLF "bc".
    ''' </summary>
    Public Function 文字列_最初の改行だけ残した文字列(ByVal 文字列 As String) As String
        If IsNothing(文字列) Then Return ""
        文字列 = 文字列.Replace(vbCrLf, vbLf)		'改行をvbLfに統一する
        文字列 = 文字列.Replace(vbCr, vbLf)		'改行をvbLfに統一する
        文字列 = 文字列.Trim(vbLf)
        Dim ary As String() = 文字列.Split(vbLf)
        Dim lst As List(Of String) = New List(Of String)(ary)
        If lst.Count <= 2 Then Return 文字列
        Dim rStr As String = ""
        For i As Integer = 0 To lst.Count - 1
            If i = 0 Then
                rStr = lst(i) & vbCrLf
            Else
                rStr = rStr & lst(i)
            End If
        Next
        Return rStr
    End Function
    ''' <summary>
    ''' Returns the first line after unifying breaks and trimming outer LFs; "" gives "" because
    ''' Split returns one empty element.
    ''' </summary>
    Public Function 文字列取得_改行区切り_上行(ByVal 文字列 As String) As String
        If IsNothing(文字列) Then Return ""
        文字列 = 文字列.Replace(vbCrLf, vbLf)		'改行をvbLfに統一する
        文字列 = 文字列.Replace(vbCr, vbLf)		'改行をvbLfに統一する
        文字列 = 文字列.Trim(vbLf)
        Dim ary As String() = 文字列.Split(vbLf)
        Dim lst As List(Of String) = New List(Of String)(ary)

        Return lst(0)
    End Function
    ''' <summary>
    ''' Returns only the second line; any later lines are ignored, and a single line gives "".
    ''' </summary>
    Public Function 文字列取得_改行区切り_下行(ByVal 文字列 As String) As String
        If IsNothing(文字列) Then Return ""
        文字列 = 文字列.Replace(vbCrLf, vbLf)		'改行をvbLfに統一する
        文字列 = 文字列.Replace(vbCr, vbLf)		'改行をvbLfに統一する
        文字列 = 文字列.Trim(vbLf)
        Dim ary As String() = 文字列.Split(vbLf)
        Dim lst As List(Of String) = New List(Of String)(ary)
        If lst.Count <= 1 Then Return ""
        Return lst(1)
    End Function
    ''' <summary>
    ''' Counts CRLF, a lone CR and a lone LF each as one break: "a" CRLF "b" LF "c" gives 2, and ""
    ''' gives 0 because Split yields one element.
    ''' </summary>
    Public Function 文字列内の改行数(ByVal 文字列 As String) As Integer
        文字列 = 文字列.Replace(vbCrLf, vbLf)       '改行をvbLfに統一する
        文字列 = 文字列.Replace(vbCr, vbLf)       '改行をvbLfに統一する
        Dim ary As String() = 文字列.Split(vbLf)
        Dim lst As List(Of String) = New List(Of String)(ary)
        Return lst.Count - 1
    End Function

    ''' <summary>
    ''' Trims the whole text and then splits on commas, keeping empty parts and the spaces inside
    ''' parts: " a, b " gives {"a"," b"}.
    ''' </summary>
    Public Function 文字列分解_要素リスト化_カンマ区切り(そのまま文字列 As String) As List(Of String)
        Dim hensei As String = そのまま文字列.Trim
        Dim ary As String() = hensei.Split(",")
        Dim lst As List(Of String) = New List(Of String)(ary)
        Return lst
    End Function
    ''' <summary>
    ''' Drops the first 文字数 characters after the optional trim: "  abc ", 1, True gives "bc". 文字数
    ''' must not exceed the length, or Substring throws.
    ''' </summary>
    Public Function 文字列取得_削る文頭(引文字列 As String, 文字数 As Integer, 両端トリムする As Boolean) As String
        If 両端トリムする Then 引文字列 = 引文字列.Trim
        Return 引文字列.Substring(文字数)
    End Function
    ''' <summary>
    ''' Drops the last 文字数 characters: "abc", 1 gives "ab". A 文字数 above the length makes the length
    ''' for Left negative, which Left rejects.
    ''' </summary>
    Public Function 文字列取得_削る文末(引文字列 As String, 文字数 As Integer, 両端トリムする As Boolean) As String
        If 両端トリムする Then 引文字列 = 引文字列.Trim
        Return Left(引文字列, Len(引文字列) - 文字数)

    End Function
    ''' <summary>
    ''' Returns the whole text when it is not longer than 文字数, and otherwise its first 文字数
    ''' characters: "abc", 5 gives "abc" and "abcdef", 2 gives "ab".
    ''' </summary>
    Public Function 文字列取得左から(s As String, 文字数 As Integer, トリムする As Boolean) As String
        Dim trimStr As String = s
        If トリムする Then
            trimStr = s.Trim
        End If
        If trimStr.Length > 文字数 Then
        Else
            Return trimStr.Substring(0, trimStr.Length)
        End If
        Return trimStr.Substring(0, 文字数)
    End Function
    ''' <summary>
    ''' Counts from 1: 文字数 2 on "abc" gives "b". It must lie between 1 and the length.
    ''' </summary>
    Public Function 文字列取得左から何文字目(s As String, 文字数 As Integer, トリムする As Boolean) As String
        Dim trimStr As String = s
        If トリムする Then
            trimStr = s.Trim
        End If
        Return trimStr.Substring(文字数 - 1, 1)

    End Function
    ''' <summary>
    ''' Takes everything from a 1-based start to the end: "abc", 2 gives "bc". A start past the end
    ''' or below 0 gives "".
    ''' </summary>
    Public Function 文字列取得_左から何文字以降全部(s As String, 開始位置 As Integer, トリムする As Boolean) As String
        Dim trimStr As String = s
        If 開始位置 < 0 Then
            Return ""
        End If
        If トリムする Then
            trimStr = s.Trim
        End If
        If 開始位置 > trimStr.Length Then
            Return ""
        End If
        Return trimStr.Substring(開始位置 - 1, trimStr.Length - (開始位置 - 1))
    End Function
    ''' <summary>
    ''' Takes a 1-based start and a count: "abcdef", 2, 3 gives "bcd". Substring throws when the
    ''' range runs outside the text.
    ''' </summary>
    Public Function 文字列取得左から何文字目から何文字(s As String, 開始位置 As Integer, 文字数 As Integer, トリムする As Boolean) As String
        'トリムするとは前後空白を除去する
        Dim trimStr As String = s
        If トリムする Then
            trimStr = s.Trim
        End If
        Return trimStr.Substring(開始位置 - 1, 文字数)
    End Function
    Public Function 文字列_拡張子有りファイル名(引ファイルフルパス As String) As String
        Dim rStr As String = System.IO.Path.GetFileName(引ファイルフルパス)
        Return rStr
    End Function
    Public Function 文字列_拡張子抜きファイル名(引ファイルフルパス As String) As String
        Dim rStr As String = System.IO.Path.GetFileNameWithoutExtension(引ファイルフルパス)
        Return rStr
    End Function
    ''' <summary>
    ''' GetExtension includes the dot, as in ".jpg", and returns "" when the name has no extension.
    ''' </summary>
    Public Function 文字列_拡張子取得_点つき(引ファイルフルパス As String) As String
        Dim rStr As String = System.IO.Path.GetExtension(引ファイルフルパス)
        Return rStr
    End Function

    ''' <summary>
    ''' Cursor.Position is in screen coordinates, so the control's top-left corner lands on the
    ''' pointer when its Location is screen-based, as it is for a top-level form; 画面内に戻す then pulls
    ''' the control back inside the primary screen.
    ''' </summary>
    Public Sub マウス近くに寄せる(ByRef コントロール As Control)
        If IsNothing(コントロール) Then Exit Sub
        Dim point As System.Drawing.Point
        'マウス座標を取得する
        point = System.Windows.Forms.Cursor.Position
        コントロール.Location = point
        Call 画面内に戻す(コントロール)
    End Sub

    ''' <summary>
    ''' Only the primary screen's bounds are used. The right and bottom edges are measured before
    ''' the left and top clamps. For Left 1800 and Width 300 on a screen 1920 wide, the right edge
    ''' is 2100, so Left moves back by 180 to 1620.
    ''' </summary>
    Public Sub 画面内に戻す(ByRef コントロール As Control)
        Dim y As Integer = Screen.PrimaryScreen.Bounds.Height           'モニタの大きさを取得
        Dim x As Integer = Screen.PrimaryScreen.Bounds.Width            'モニタの大きさを取得
        Dim mostCursorBottom As Integer
        Dim mostCursorRight As Integer
        mostCursorRight = コントロール.Left + コントロール.Width        'フォームの右開始点＋フォーム幅で右端を得る
        mostCursorBottom = コントロール.Top + コントロール.Height       'フォームの上開始点＋フォーム高さで下端を得る
        If コントロール.Left < 0 Then
            'マイナスの時は左端の座標を０にしてしまう
            コントロール.Left = 0
        End If
        If コントロール.Top < 0 Then
            'マイナスの時は上端の座標を０にしてしまう
            コントロール.Top = 0
        End If

        If mostCursorRight > x Then
            ' 右にはみ出している場合 diff 分だけ左に寄せる
            Dim diff As Integer = mostCursorRight - x
            コントロール.Left -= diff
        End If
        If mostCursorBottom > y Then
            ' 下にはみ出している場合 diff 分だけ上に寄せる
            Dim diff As Integer = mostCursorBottom - y
            コントロール.Top -= diff
        End If
    End Sub
    ''' <summary>
    ''' This Decimal overload always includes both bounds, and a reversed range gives False.
    ''' </summary>
    Public Function 判定_数値は範囲内です(下限値 As Decimal, 上限値 As Decimal, 検査値 As Decimal) As Boolean
        If 上限値 < 下限値 Then Return False
        If 検査値 < 下限値 Then
            Return False
        End If

        If 検査値 > 上限値 Then
            Return False
        End If

        If 検査値 = 上限値 Then
            Return True
        End If

        If 検査値 = 下限値 Then
            Return True
        End If

        '--- 範囲内
        Return True

    End Function
    Public Function 色_取込先() As Color
        Return Color.FromArgb(192, 255, 255)
    End Function
    Public Function 色_周囲枠取り込み先() As Color
        Return Color.Navy
    End Function
    Public Function 色_周囲枠元の色() As Color
        Return Color.Yellow
    End Function
    ''' <summary>
    ''' Shows a file dialog filtered to JPG files and returns the folder of the chosen file with a
    ''' trailing backslash, or "" on cancel. A missing or empty 初期フォルダ falls back to the desktop,
    ''' and RestoreDirectory restores the process's current folder when the dialog closes.
    ''' </summary>
    Public Function フォルダパス_FROMサムネイル(コメント As String, Optional 初期フォルダ As String = "") As String

        Dim ofd As OpenFileDialog = New OpenFileDialog()
        ofd.FileName = ""
        If IO.Directory.Exists(初期フォルダ) Then
            ofd.InitialDirectory = 初期フォルダ
        Else
            ofd.InitialDirectory = System.Environment.GetFolderPath(
                System.Environment.SpecialFolder.Desktop)
        End If
        ofd.Filter = "JPGファイル(*.jpg;*.jpeg)|*.jpg;*.jpeg|すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 1
        ofd.Title = コメント
        ofd.RestoreDirectory = True
        If ofd.ShowDialog() = DialogResult.OK Then
            Dim r As String = IO.Directory.GetParent(ofd.FileName).ToString
            If r.EndsWith("\") = False Then
                r = r & "\"
            End If
            Return r
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Uses the same dialog but returns the chosen file's full path, or "" on cancel.
    ''' </summary>
    Public Function ファイルパス_FROMサムネイル(コメント As String, Optional 初期フォルダ As String = "") As String

        Dim ofd As OpenFileDialog = New OpenFileDialog()
        ofd.FileName = ""
        If IO.Directory.Exists(初期フォルダ) Then
            ofd.InitialDirectory = 初期フォルダ
        Else
            ofd.InitialDirectory = System.Environment.GetFolderPath(
                System.Environment.SpecialFolder.Desktop)
        End If
        ofd.Filter = "JPGファイル(*.jpg;*.jpeg)|*.jpg;*.jpeg|すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 1
        ofd.Title = コメント
        ofd.RestoreDirectory = True
        If ofd.ShowDialog() = DialogResult.OK Then
            Return ofd.FileName
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Lists the ancestors of 引フォルダフルパス that lie strictly below the root, highest first; neither
    ''' the folder itself nor the root is included. Both paths get a trailing backslash first.
    ''' </summary>
    Public Function リスト取得_上位フォルダフルパスリスト円付(引フォルダフルパス As String, 引ルートフルパス As String) As List(Of String)
        '引数にＭｙピクチャーを渡すとその親フォルダや親の親の...フルパスをリストで返す
        'ルートフォルダより上に行けば何もせず終わる
        'ルートフォルダは最後に含まない

        If 引フォルダフルパス.EndsWith("\") = False Then 引フォルダフルパス = 引フォルダフルパス & "\"
        If 引ルートフルパス.EndsWith("\") = False Then 引ルートフルパス = 引ルートフルパス & "\"
        ' GetParent on a path ending in "\" only drops that backslash, so two calls are needed to
        ' reach the real parent: "C:\R\a\b\" gives "C:\R\a\b", and then "C:\R\a".
        Dim r As String = System.IO.Directory.GetParent(System.IO.Directory.GetParent(引フォルダフルパス).ToString).ToString
        If r.EndsWith("\") = False Then r = r & "\"
        'rは親のフォルダパス
        Dim typeHantei As Integer = 判定親子関係(r, 引ルートフルパス)
        ' Codes 0, 1 and -1 mean that r is the root, lies above it, or is unrelated to it, so the
        ' walk stops with Nothing; only 2, meaning r is below the root, continues.
        Select Case typeHantei
            Case -1, 0, 1

                'ルートより上は未来永劫追いかけない
                Return Nothing
            Case Else
        End Select

        Dim nList As List(Of String) = New List(Of String)
        ' Recursing before adding r puts higher folders first. For the folder "C:\R\a\b\c\" and
        ' the root "C:\R\" the result is {"C:\R\a\", "C:\R\a\b\"}, each keeping its original case.
        nList = リスト取得_上位フォルダフルパスリスト円付(r, 引ルートフルパス)
        If IsNothing(nList) Then
            nList = New List(Of String)
        End If
        nList.Add(r)
        Return nList
    End Function

    ''' <summary>
    ''' Keeps every path whose relation to the root is not 2: the root itself, its ancestors and
    ''' unrelated paths stay, and only paths below the root are dropped.
    ''' </summary>
    Public Function リスト取得_親フォルダの要素チェック_ルートの子ではない(引親フルパスリスト As List(Of String), 引ルートフルパス As String) As List(Of String)
        'リストを渡してパスがルートフォルダと同じまたはその上位階層のものを返す
        Dim nList As List(Of String) = New List(Of String)
        For Each s As String In 引親フルパスリスト
            Select Case 判定親子関係(s, 引ルートフルパス)
                Case 2
                Case Else
                    nList.Add(s)
            End Select
        Next
        Return nList
    End Function
    ''' <summary>
    ''' Compares after giving both sides a trailing backslash and uses case-sensitive equality:
    ''' {"C:\a"} contains "C:\a\" but not "c:\a". Reassigning s changes only the loop variable, not
    ''' the list.
    ''' </summary>
    Public Function 文字列リストContains(引文字列リスト As List(Of String), 引文字列 As String) As Boolean
        For Each s As String In 引文字列リスト
            If s.EndsWith("\") = False Then s = s & "\"
            If 引文字列.EndsWith("\") = False Then 引文字列 = 引文字列 & "\"
            If s = 引文字列 Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Removes the first entry that matches after trailing-backslash normalization and returns the
    ''' same list object, changed in place. Returning right after Remove ends the For Each before
    ''' the changed list is enumerated again.
    ''' </summary>
    Public Function 文字列リストRemove(引文字列リスト As List(Of String), 引文字列 As String) As List(Of String)
        Dim nリスト内文字列 As String = ""
        Dim n判定文字列 As String = ""
        For Each s As String In 引文字列リスト
            If s.EndsWith("\") = False Then
                nリスト内文字列 = s & "\"
            Else
                nリスト内文字列 = s
            End If
            If 引文字列.EndsWith("\") = False Then
                n判定文字列 = 引文字列 & "\"
            Else
                n判定文字列 = 引文字列
            End If
            If nリスト内文字列 = n判定文字列 Then
                引文字列リスト.Remove(s)
                Return 引文字列リスト
            End If
        Next
        Return 引文字列リスト
    End Function
    ''' <summary>
    ''' Puts a fixed separator before each element, so a non-empty result starts with the separator
    ''' and an empty list gives "".
    ''' </summary>
    Public Function 文字列取得_リストを連結文字列(引文字列リスト As List(Of String)) As String
        Dim ret As String = ""
        For Each f As String In 引文字列リスト
            ret = ret & "\■▼■▼■▼\" & f
        Next
        Return ret
    End Function
    Public Function 文字列バージョン情報() As String
        Dim nVer As String = String.Format("Version {0}.{1:00}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Dim s As String = "PictExplore工事写真エクスプローラ" & nVer & vbCrLf & "Copyright (C) 2007-" & Date.Today.Year.ToString & " velravo. All Rights Reserved. "
        Return s
    End Function
    ''' <summary>
    ''' Each element is followed by CRLF, so the text ends with a line break; Nothing or an empty
    ''' list gives "".
    ''' </summary>
    Public Function 文字列リストをテキストリターン(仮リスト As List(Of String)) As String
        If IsNothing(仮リスト) Then Return ""
        If 仮リスト.Count = 0 Then Return ""
        Dim rStr As String = ""
        For Each s As String In 仮リスト
            rStr = rStr & s & vbCrLf
        Next
        Return rStr
    End Function
    ''' <summary>
    ''' Builds a new list so the input stays unchanged, adding a trailing backslash to each entry
    ''' that lacks one.
    ''' </summary>
    Public Function コピーListOf円付String(引リスト As List(Of String)) As List(Of String)
        Dim tList As List(Of String) = New List(Of String)
        For Each s As String In 引リスト
            If s.EndsWith("\") = False Then
                s = s & "\"
            End If
            tList.Add(s)
        Next
        Return tList
    End Function

    ''' <summary>
    ''' Changes only the form's direct controls; in Windows Forms, controls inside a container
    ''' follow that container's enabled state.
    ''' </summary>
    Public Sub 有効化(俺 As Windows.Forms.Form)
        Dim d As Control
        For Each d In 俺.Controls
            d.Enabled = True
        Next d
    End Sub
    Public Sub 無効化(俺 As Windows.Forms.Form)
        Dim d As Control
        For Each d In 俺.Controls
            d.Enabled = False
        Next d
    End Sub

    ''' <summary>
    ''' Returns the name of the folder that holds the file: "C:\a\b.jpg" gives "a".
    ''' </summary>
    Public Function 文字列フォルダ名取得fromファイルパス(引fileフルパス As String) As String
        If 引fileフルパス = "" Then Return ""
        Dim curFolder As String = IO.Path.GetDirectoryName(引fileフルパス)
        Dim curFolderInfo As System.IO.DirectoryInfo
        curFolderInfo = New System.IO.DirectoryInfo(curFolder)
        Return curFolderInfo.Name
    End Function
    ''' <summary>
    ''' An empty path returns a fixed message text instead of a name. DirectoryInfo.Name is the last
    ''' path segment, and the folder need not exist.
    ''' </summary>
    Public Function 文字列フォルダ名取得(引dirフルパス As String) As String
        If 引dirフルパス = "" Then Return "<<<フォルダがみつかりません>>>"
        Dim curFolderInfo As System.IO.DirectoryInfo
        curFolderInfo = New System.IO.DirectoryInfo(引dirフルパス)
        Return curFolderInfo.Name
    End Function
    ''' <summary>
    ''' Applies the same normalization as 判定ファイルパス比較 but for folders, and adds a trailing backslash
    ''' so that "C:\A" and "c:\a\" compare equal. Nothing passes through 関数頭の文字除去 unchanged and
    ''' equals "" in VB, so the one blank test covers it too.
    ''' </summary>
    Public Function 判定フォルダパス比較(ByVal A As String, ByVal B As String) As Boolean
        A = 関数頭の文字除去(A, " ")
        B = 関数頭の文字除去(B, " ")
        If A = "" Or B = "" Then
            Return False
        Else
            If IO.Directory.Exists(A) = True Then A = IO.Path.GetFullPath(A)
            If IO.Directory.Exists(B) = True Then B = IO.Path.GetFullPath(B)
            If A.EndsWith("\") = False Then A = A & "\"
            If B.EndsWith("\") = False Then B = B & "\"
            A = A.ToUpper
            B = B.ToUpper
            If StrComp(A, B, vbTextCompare) = 0 Then
                Return True 'ファイルパスは同じです
            Else
                Return False 'ファイルパスは同じではありません
            End If
        End If
    End Function
    ''' <summary>
    ''' Removes only one leading occurrence and compares just the first character: "  a" with " "
    ''' gives " a".
    ''' </summary>
    Public Function 関数頭の文字除去(文字列 As String, 除去文字 As String) As String
        If Left(文字列, 1) = 除去文字 Then
            文字列 = Right(文字列, 文字列.Length - 1)
        End If
        Return 文字列
    End Function
    ''' <summary>
    ''' Compares whole names ignoring case, with no trimming or path expansion: "A.JPG" equals
    ''' "a.jpg".
    ''' </summary>
    Public Function 判定ファイル名比較(ByVal A As String, ByVal B As String) As Boolean
        '2018.10.22 作成　関数
        '引数　２つのファイル名をＡＢ渡す
        '戻り値　True - ファイルパスは同じです　False - ファイルパスは同じではありません
        '　注意　ファイルパスを比較する際大文字に変換してから行いますので大文字と小文字を判定しません
        If IsNothing(A) Or IsNothing(B) Then
            Return False
        ElseIf A = "" Or B = "" Then
            Return False
        Else
            A = A.ToUpper
            B = B.ToUpper
            If StrComp(A, B, vbTextCompare) = 0 Then
                Return True 'ファイルパスは同じです
            Else
                Return False 'ファイルパスは同じではありません
            End If
        End If
    End Function
    ''' <summary>
    ''' NumberStyles.Any with invariant formatting accepts signs, thousands separators and
    ''' surrounding spaces, so "1,000" and " -5 " count as whole numbers while "1.5" does not;
    ''' values beyond the Long range also fail.
    ''' </summary>
    Public Function 判定整数かどうか(文字列 As String) As Boolean
        Dim n As Long
        If Long.TryParse(文字列, System.Globalization.NumberStyles.Any,
                     System.Globalization.NumberFormatInfo.InvariantInfo,
                     n) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Works like the test above but parses to Decimal, so "1.5" and "1e3" also pass.
    ''' </summary>
    Public Function 判定数値かどうか(文字列 As String) As Boolean
        Dim n As Decimal
        If Decimal.TryParse(文字列, System.Globalization.NumberStyles.Any,
                     System.Globalization.NumberFormatInfo.InvariantInfo,
                     n) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads the dropped paths from the FileDrop data. A single dropped folder is returned on its
    ''' own; otherwise only paths with a .jpg or .jpeg extension, in any letter case, are kept, so
    ''' folders dropped together with files are left out.
    ''' </summary>
    Public Function リスト取得外部ファイル(ByVal e As System.Windows.Forms.DragEventArgs) As List(Of String)
        'コントロールにドロップされたときのイベント
        Dim rList As List(Of String) = Nothing

        rList = New List(Of String)
        'ここでｅの中から取り出す

        Dim f As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        If f.Length = 1 Then
            'ドラッグされたのが１件の場合、ファイル、フォルダ判定
            For Each d As String In f
                Select Case 判定Exists(d)
                    Case 0
                        'フォルダ
                        rList.Add(d)
                        Return rList

                    Case Else
                End Select
            Next
        End If
        For Each cF As String In f

            '大文字の拡張子に統一
            Dim ext As String = System.IO.Path.GetExtension(cF).ToUpper
            '拡張子が.jpgまたは.jpegでない場合は、受け入れない
            If ext <> ".JPG" AndAlso ext <> ".JPEG" Then
                Continue For
            End If
            rList.Add(cF)
        Next
        Return rList
    End Function

    ''' <summary>
    ''' Appends a trailing backslash and upper-cases the path, which is the form the path
    ''' comparisons in this module rely on.
    ''' </summary>
    Public Function 文字列パス大文字円付(パス As String) As String
        If パス.EndsWith("\") = False Then
            パス = パス & "\"
        End If
        Return パス.ToUpper
    End Function
    ''' <summary>
    ''' After normalization, 0 means the paths are equal, 1 means 右 starts with 左 (so 右 lies below
    ''' 左), and 2 means the reverse; anything else is -1. "C:\a" with "c:\a\b" gives 1.
    ''' </summary>
    Public Function 判定親子関係(ByVal 左 As String, ByVal 右 As String) As Integer
        '0 兄弟であったり相手と同じフォルダ
        '1 相手は自分の子です
        '2 相手は自分の親です
        '-1 それ以外
        '比較のため自分の子かもしれない対象文字列＆自分の親かもしれない対象文字列末尾には\をつけておけ
        '-----必須ルール　違反用で処理　比較時には必ず最後に逆円をつけておく、先頭にあればスペースを除去しておく-----
        左 = 関数頭の文字除去(左, " ")
        右 = 関数頭の文字除去(右, " ")
        ' The trailing backslash makes the prefix test follow folder boundaries: "C:\AB\" does not
        ' start with "C:\A\", so sibling names that share a prefix are not taken as parent and
        ' child.
        If 左.EndsWith("\") = False Then 左 = 左 & "\"
        If 右.EndsWith("\") = False Then 右 = 右 & "\"
        左 = 左.ToUpper
        右 = 右.ToUpper
        '比較時のルールを　大文字円付きのみ　と決めておく
        'もし左と右が同じなら > 兄弟関係（戻り値0）
        If 判定ファイルパス比較(左, 右) = True Then
            Return 0 '兄弟であったり相手と同じフォルダ
            'もし右がＡの子なら > Ｂの子（戻り値１）
        ElseIf 右.StartsWith(左) Then
            Return 1 '相手は自分の子です
        ElseIf 左.StartsWith(右) Then
            'もし左が右の子なら > Ａの子（戻り値２）
            Return 2 '相手は自分の親です
        Else
            '何も関係ないですよ（戻り値-1）
            Return -1 'それ以外
        End If
    End Function
    ''' <summary>
    ''' Serializes the object with BinaryFormatter into the file, which FileMode.Create replaces if
    ''' it exists; the object's type must be serializable. Any failure shows a message box and
    ''' returns False.
    ''' </summary>
    Public Function MEをバイナリデータに保存する(ByVal 保存先ファイルフルパス As String, オブジェクト As Object) As Boolean

        '書き込むファイルが既に存在している場合は、上書きする
        '例　ＭＥをバイナリデータに保存する("C:\data.bin",ME)
        Try
            'バイナリ形式で書き込む
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            '自分自身をシリアル化してファイルに保存する
            Using fs As New System.IO.FileStream(保存先ファイルフルパス, System.IO.FileMode.Create)
                bf.Serialize(fs, オブジェクト)
            End Using
            Return True
        Catch ex As Exception
            MsgBox("不明のエラーです。要素を保存できません")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The file test runs first, so a path is reported as a folder only when no file of that name
    ''' exists; -1 also covers empty and invalid paths.
    ''' </summary>
    Public Function 判定Exists(strPathName As String) As Integer
        'フォルダ パス名を渡せば "ファイル パス名"、"フォルダ パス名"、無し を判定し
        'それぞれに応じた 1, 0, -1 を返します。

        Dim result As Integer

        If System.IO.File.Exists(strPathName) Then
            result = 1

        ElseIf System.IO.Directory.Exists(strPathName) Then
            result = 0

        Else
            result = -1

        End If

        Return result

    End Function

    ''' <summary>
    ''' Treats a successful listing of subfolders as accessible; any exception, including one for a
    ''' missing folder, gives True.
    ''' </summary>
    Public Function 判定システム上アクセス不可ならtrue(パス As String) As Boolean

        Try
            System.IO.Directory.GetDirectories(パス)
            '読み込みできた
            Return False

        Catch ex As Exception
            Return True
        End Try


    End Function
    ''' <summary>
    ''' Writes one empty line to a new file of a random name in パス and deletes it again. Any
    ''' exception while opening or writing means not writable.
    ''' </summary>
    Public Function 判定システム上書込不可ならtrue(パス As String) As Boolean
        Dim ret As Boolean = False
        Dim r As String = System.IO.Path.Combine(パス, System.IO.Path.GetRandomFileName())
        Try
            ' GetRandomFileName gives a probe name that is unlikely to clash with existing files,
            ' and the Finally block deletes the probe even when writing fails after the file was
            ' created.
            Dim sw As New System.IO.StreamWriter(r, True)
            sw.WriteLine("")
            sw.Close()
        Catch ex As Exception
            ret = True

        Finally
            '指定したファイルを削除する
            '例外の発生に関わらず必ず実行される
            If System.IO.File.Exists(r) Then System.IO.File.Delete(r)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Returns the folder that holds the running assembly's file.
    ''' </summary>
    Public Function パス取得GetAppPath() As String
        ' Application.StartupPath　も同じものが得られます
        Return System.IO.Path.GetDirectoryName(
            System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function
    ''' <summary>
    ''' Repeats until no process of that name remains, killing each match found case-insensitively
    ''' and waiting for it to end. The first exception, such as denied access, ends the whole
    ''' attempt silently.
    ''' </summary>
    Public Sub 起動中のプロセスを強制終了(アプリ名 As String)
        Try
            Do While 判定起動中かどうか(アプリ名) = True
                Dim ps() As Process
                ps = Process.GetProcesses
                For Each p As Process In ps
                    If p.ProcessName.ToUpper = アプリ名.ToUpper Then
                        p.Kill()
                        p.WaitForExit()
                    End If
                Next p
            Loop
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Process names carry no extension, so both sides are upper-cased and compared as whole names
    ''' rather than as substrings.
    ''' </summary>
    Public Function 判定起動中かどうか(アプリ名 As String) As Boolean
        'アプリケーションが起動しているか判定する
        '起動しているならTrue
        'アプリ名は　ファイル名から拡張子を除いたものを渡す　tekisuto.txtならtekisutoで
        'アプリ名は大文字小文字関係なし
        Dim ary As ArrayList = New ArrayList
        Dim s As String
        Dim ps() As Process
        ps = Process.GetProcesses
        For Each p As Process In ps
            s = p.ProcessName.ToUpper
            ary.Add(s)
        Next p
        If ary.Contains(アプリ名.ToUpper) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Replaces path and wildcard characters with full-width lookalikes, turns half- and full-width
    ''' spaces into underscores of the same width, and removes ^, @ and double quotes. Other
    ''' characters pass through unchanged.
    ''' </summary>
    Public Function ファイル名を安全文字に変換(文字列 As String) As String
        文字列 = 文字列.Replace("\", "┃")
        文字列 = 文字列.Replace("/", "┃")
        文字列 = 文字列.Replace("*", "×")
        文字列 = 文字列.Replace(":", "┃")
        文字列 = 文字列.Replace("<", "「")
        文字列 = 文字列.Replace(">", "」")
        文字列 = 文字列.Replace("|", "┃")
        文字列 = 文字列.Replace("[", "「")
        文字列 = 文字列.Replace("]", "」")


        文字列 = 文字列.Replace(" ", "_")
        文字列 = 文字列.Replace("　", "＿")
        文字列 = 文字列.Replace("^", "")
        文字列 = 文字列.Replace("@", "")
        文字列 = 文字列.Replace(ControlChars.Quote, "")
        Return 文字列
    End Function

End Module
