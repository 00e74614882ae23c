' Deep-copies an object graph by serializing it with BinaryFormatter into a MemoryStream,
' rewinding, and deserializing a fresh instance. Both methods need every type in the graph marked
' serializable, or Serialize throws.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' 便利系の様々な関数を作成する
''' </summary>
Public Class 拡張

    Public Shared Function 深コピ(Of T)(ByVal target As T) As T
        '引数で指定されたオブジェクトのディープコピーを作成する
        Dim retObj As T
        'Imports System.IOとImports System.Runtime.Serialization.Formatters.Binaryが必要
        Dim bf As New BinaryFormatter()
        Dim ms As New MemoryStream()
        ' The Finally block closes the stream even when serialization throws.
        Try
            'シリアル化
            bf.Serialize(ms, target)
            'ファイルポインタを先頭に戻す
            ms.Position = 0
            '逆シリアル化して取得
            retObj = CType(bf.Deserialize(ms), T)
        Finally
            ms.Close()
        End Try
        Return retObj
    End Function

    ''' <summary>
    ''' 深いコピーを行って返す
    ''' </summary>
    ''' <typeparam name="T">シリアライズ可能なオブジェクト</typeparam>
    ''' <param name="src"></param>
    ''' <returns></returns> 
    Function DeepClone(Of T)(ByVal src As T) As T
        'MemoryStream経由で深いコピーを行う
        Using ms As New MemoryStream()
            ' This is an instance method, unlike 深コピ, so it needs a 拡張 object. Using disposes the
            ' stream after the copy is read.
            Dim binary As New BinaryFormatter()

            binary.Serialize(ms, src)

            ms.Seek(0, SeekOrigin.Begin)
            Return CType(binary.Deserialize(ms), T)
        End Using
    End Function

End Class
