Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports alraro.標準


Module FSOクラス

    ''' <summary>
    ''' Copies a folder tree by recursion. It creates each missing destination folder and copies the
    ''' files of every level, overwriting any of the same name. Any exception from listing or
    ''' copying propagates and leaves the copy partly done.
    ''' </summary>
    Public Sub フォルダ丸ごとコピー(ByVal 元フォルダフルパス As String, ByVal 先フォルダフルパス As String)

        If Directory.Exists(先フォルダフルパス) = False Then
            'フォルダが存在しないときは再帰的に作成する
            'フォルダやファイルのコピー時、内容に応じて先にフォルダ作成するイメージ
            Directory.CreateDirectory(先フォルダフルパス)
            ' Only folders created here take the source folder's attributes. A destination folder
            ' that already exists keeps its own.
            File.SetAttributes( _
                先フォルダフルパス, File.GetAttributes(元フォルダフルパス))
        End If

        '末尾が\でないときは付ける
        If Not 先フォルダフルパス(先フォルダフルパス.Length - 1) = Path.DirectorySeparatorChar Then
            先フォルダフルパス = 先フォルダフルパス & Path.DirectorySeparatorChar
        End If

        'ファイルをすべてコピーする
        Dim 元フォルダ内ファイルパス() As String = Directory.GetFiles(元フォルダフルパス)

        For Each 元ファイルパス As String In 元フォルダ内ファイルパス

            File.Copy(元ファイルパス, 先フォルダフルパス & Path.GetFileName(元ファイルパス), True)

        Next

        'サブフォルダをすべてコピーする
        Dim 元フォルダ内フォルダパス() As String = Directory.GetDirectories(元フォルダフルパス)

        ' The subfolder's name is appended to the destination, which by now ends in a separator.
        ' For example, source subfolder "C:\a\x" with destination "D:\b\" recurses into "D:\b\x".
        For Each 元サブフォルダパス As String In 元フォルダ内フォルダパス
            '再帰的にコピーする
            フォルダ丸ごとコピー(元サブフォルダパス, 先フォルダフルパス & _
                Path.GetFileName(元サブフォルダパス))
        Next

    End Sub

    ''' <summary>
    ''' Returns True whenever it returns at all. A failure inside SaveToBinaryFile throws rather
    ''' than giving False.
    ''' </summary>
    Public Function アプリ設定保存(ByRef 引親父 As 爆設定クラス) As Boolean
        Dim 保存先ファイルパス As String = パス_ファイル_マイドキュ内_爆設定保存先()
        SaveToBinaryFile(引親父, 保存先ファイルパス)
        Return True
    End Function

    ''' <summary>
    ''' When the file is missing, 引親父 is left untouched and the result is False. When the file
    ''' cannot be read or does not hold a 爆設定クラス, 引親父 is replaced by a new default instance and the
    ''' result is False.
    ''' </summary>
    Public Function アプリ設定読込(ByRef 引親父 As 爆設定クラス) As Boolean
        Dim 保存先ファイルパス As String = パス_ファイル_マイドキュ内_爆設定保存先()

        If 判定_ファイルは存在します(保存先ファイルパス) = False Then
            アプリ設定読込 = False
            Exit Function
        Else
            Try
                引親父 = CType(LoadFromBinaryFile(保存先ファイルパス), 爆設定クラス)
                アプリ設定読込 = True
            Catch ex As Exception
                引親父 = New 爆設定クラス
                アプリ設定読込 = False
            End Try
        End If

    End Function

    ''' <summary>
    ''' The target path comes from the thread's page, via ファイルパスバイナリ. Save errors propagate, so a
    ''' returned value is always True.
    ''' </summary>
    Public Function バイナリ保存(ByRef 引親父 As スレッドクラス) As Boolean
        Dim 保存先ファイルパス As String = 引親父.俺のホムペ.ファイルパスバイナリ()
        SaveToBinaryFile(引親父, 保存先ファイルパス)
        Return True
    End Function

    ''' <summary>
    ''' A read failure leaves 引親父 as it was, returns False and raises nothing. This differs from the
    ''' settings loader, which resets its argument.
    ''' </summary>
    Public Function バイナリ読込パスから(ByRef 引親父 As スレッドクラス, ByVal 引パス As String) As Boolean

        If 判定_ファイルは存在します(引パス) = False Then
            バイナリ読込パスから = False
            Exit Function
        Else
            Try
                引親父 = CType(LoadFromBinaryFile(引パス), スレッドクラス)
                バイナリ読込パスから = True
            Catch ex As Exception
                バイナリ読込パスから = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Works like バイナリ読込パスから, except that the path is taken from the history entry's バイナリパス.
    ''' </summary>
    Public Function バイナリ読込履歴くんから(ByRef 引親父 As スレッドクラス, ByVal り As 履歴クラス) As Boolean

        Dim 読込元ファイルパス As String
        読込元ファイルパス = り.バイナリパス

        If 判定_ファイルは存在します(読込元ファイルパス) = False Then
            バイナリ読込履歴くんから = False
            Exit Function
        Else
            Try
                引親父 = CType(LoadFromBinaryFile(読込元ファイルパス), スレッドクラス)

                バイナリ読込履歴くんから = True
            Catch ex As Exception
                バイナリ読込履歴くんから = False
            End Try
        End If
    End Function
    ''' <summary>
    ''' The file is opened read-only. The Using block closes the stream even when Deserialize
    ''' throws.
    ''' </summary>
    Friend Function LoadFromBinaryFile(ByVal path As String) As Object

        Using fs As System.IO.FileStream = New System.IO.FileStream(path, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim bf As New BinaryFormatter()
            ' Only the types the program saves are read back; any other type in the file throws.
            bf.Binder = New 保存型バインダー()
            Return bf.Deserialize(fs)
        End Using
    End Function

    ''' <summary>
    ''' Allows this program's own types, Lists of allowed types, arrays of them, primitives,
    ''' String and Date: what the settings and thread logs hold.
    ''' </summary>
    Private Class 保存型バインダー
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Joins the two names into an assembly-qualified name, so "X" and "A" give "X, A". An
        ''' unresolvable or refused type throws, which aborts the whole read.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            Dim 型 As Type = Type.GetType(typeName & ", " & assemblyName)
            If 型 Is Nothing OrElse Not 許可(型) Then Throw New System.Runtime.Serialization.SerializationException("読めない型です: " & typeName)
            Return 型
        End Function

        Private Function 許可(型 As Type) As Boolean
            ' Arrays are judged by their element type, recursing through nested arrays.
            If 型.IsArray Then Return 許可(型.GetElementType())
            If 型.Assembly Is GetType(保存型バインダー).Assembly Then Return True
            ' A List is allowed only when its element type is. List(Of String) passes, while
            ' List(Of Object) is refused.
            If 型.IsGenericType AndAlso 型.GetGenericTypeDefinition() Is GetType(List(Of )) Then Return 許可(型.GetGenericArguments()(0))
            ' Non-primitive structures such as Decimal are refused here.
            Return 型.IsPrimitive OrElse 型 Is GetType(String) OrElse 型 Is GetType(Date)
        End Function
    End Class

    '///////////////////////////////////////////////////////////////////////////////
    ' Name: SaveToBinaryFile
    ' Desc: Takes an object as a parameter and serializes it to disk
    ' Parm: Object obj 
    '       String path to the file to save to
    ' Rtrn: Boolean Success
    '///////////////////////////////////////////////////////////////////////////////
    Friend Function SaveToBinaryFile(ByVal obj As Object, ByVal path As String) As Boolean
        'フォルダが無ければつくる
        Dim フォルダパス As String
        フォルダパス = 文字列フォルダパス取得_ファイルパスから_円有り(path)
        ' The folder is made first because FileMode.Create creates the file but not its folders.
        If 判定_フォルダは存在します(フォルダパス) Then

        Else
            FSOフォルダ作成_例外処理後(フォルダパス)
        End If

        ' FileMode.Create truncates an existing file at once. If Serialize throws, the earlier
        ' content is already gone.
        Using fs As FileStream = New FileStream(path, FileMode.Create, FileAccess.Write)



            Dim bf As New BinaryFormatter()
            bf.Serialize(fs, obj)
        End Using
        ' Returns True whenever it returns; failures surface as exceptions.
        Return True
    End Function
    ''' <summary>
    ''' Deletes only the files directly in the folder and keeps subfolders. A deletion error shows a
    ''' message and returns False, with earlier files already removed. If the folder cannot be
    ''' listed, the outer Catch swallows the error and the initial False is returned.
    ''' </summary>
    Public Function フォルダ内のファイル全て削除(ByVal 指定フォルダフルパス As String) As Boolean
        フォルダ内のファイル全て削除 = False
        Dim 対象一覧() As String

        Try
            'ファイルパスを配列として取得
            対象一覧 = IO.Directory.GetFiles(指定フォルダフルパス)

            Dim ファイルパス As String
            'ファイルをすべて消去する
            Try
                For Each ファイルパス In 対象一覧
                    File.Delete(ファイルパス)
                Next
            Catch ex As Exception
                MsgBox("ファイル削除時エラー")
                Return False
            End Try
            Return True
        Catch ex As Exception

        End Try



    End Function

    ''' <summary>
    ''' Returns False on the first exception or the first subfolder that fails, with no message.
    ''' Remaining files stay in place.
    ''' </summary>
    Public Function フォルダ内全ファイル削除(ByVal 引フォルダパス As String) As Boolean
        '(再帰)フォルダ内の全てのファイルを削除する(サブフォルダ内のファイルも削除する)
        'フォルダは残す

        Try
            'ファイルをすべて削除する
            Dim ファイル名一覧() As String = IO.Directory.GetFiles(引フォルダパス)
            Dim ファイル名 As String
            For Each ファイル名 In ファイル名一覧
                IO.File.Delete(ファイル名)
            Next

            'サブフォルダ内のファイルを削除する
            Dim フォルダ名一覧() As String = IO.Directory.GetDirectories(引フォルダパス)
            Dim フォルダ名 As String
            For Each フォルダ名 In フォルダ名一覧
                ' Stops at the first failing subfolder, so later siblings are not visited.
                If フォルダ内全ファイル削除(フォルダ名) = False Then
                    Return False
                End If
            Next '(再帰的に削除する)
            Return True
        Catch e As Exception
            Return False
        End Try

    End Function
End Module
