''' <summary>
''' Shows a message by writing it to a text file and opening that file with the program the shell
''' associates with it, instead of showing a dialog. A constructor fixes the folder and the file
''' name, and プラファイルパス joins them. MsgBox then ensures the folder exists, clears the read-only flag,
''' deletes the file, rewrites it as Shift_JIS, marks it read-only again and launches it.
''' </summary>
Public Class メモ帳MSGクラス
    Dim プラ保存フォルダフルパス As String
    Dim プラファイル名 As String
    Public Sub MsgBox(引数文字列 As String)
        Try
            ' Only the folder step is guarded. If it fails, two dialogs appear and nothing is
            ' written.
            If System.IO.Directory.Exists(プラ保存フォルダフルパス) = False Then
                My.Computer.FileSystem.CreateDirectory(プラ保存フォルダフルパス)
            End If
        Catch ex As Exception
            Microsoft.VisualBasic.Interaction.MsgBox("メッセージ表示のプログラム内でエラーが発生しました")
            Microsoft.VisualBasic.Interaction.MsgBox("そのまま継続します")
            Exit Sub
        End Try
        Dim F変数属性情報 As System.IO.FileAttributes

        If System.IO.File.Exists(プラファイルパス) Then
            F変数属性情報 = System.IO.File.GetAttributes(プラファイルパス)


            ' The read-only flag must be cleared first, because File.Delete refuses a read-only
            ' file.
            System.IO.File.SetAttributes(プラファイルパス, F変数属性情報 And (Not System.IO.FileAttributes.ReadOnly))

        Else
        End If

        System.IO.File.Delete(プラファイルパス)

        Using sw As New System.IO.StreamWriter(プラファイルパス,
                                                       False,
                                                       System.Text.Encoding.GetEncoding("shift_jis"))
            sw.Write(引数文字列)
            sw.Close()
        End Using
        ' The file is left read-only, and the next call clears the flag again before deleting it.
        F変数属性情報 = System.IO.File.GetAttributes(プラファイルパス)
        System.IO.File.SetAttributes(プラファイルパス, F変数属性情報 Or System.IO.FileAttributes.ReadOnly)

        Try
            System.Diagnostics.Process.Start(プラファイルパス)
        Catch ex As Exception
            Microsoft.VisualBasic.Interaction.MsgBox("メッセージが開けません")

        End Try
    End Sub

    Public Sub New(引数保存フォルダフルパス As String, 引数ファイル名 As String)
        プラ保存フォルダフルパス = 引数保存フォルダフルパス
        プラファイル名 = 引数ファイル名
    End Sub
    Public Sub New(引数保存ファイルフルパス As String)
        プラ保存フォルダフルパス = System.IO.Path.GetDirectoryName(引数保存ファイルフルパス)
        プラファイル名 = System.IO.Path.GetFileName(引数保存ファイルフルパス)
    End Sub
    Public Function プラファイルパス() As String
        Return System.IO.Path.Combine(プラ保存フォルダフルパス, プラファイル名)

    End Function
End Class
