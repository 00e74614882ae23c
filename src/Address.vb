''' <summary>
''' Serializable record of five string IDs, each starting empty, and two string lists left
''' unassigned.
''' </summary>
<Serializable>
Public Class アドレスクラス
    Friend ID1 As String = ""
    Friend ID2 As String = ""
    Friend ID3 As String = ""
    Friend ID4 As String = ""
    Friend ID As String = ""
    Dim アドレスリストノーマル As List(Of String)
    Dim アドレスリスト最初から As List(Of String)

End Class
