' CollectionBase-derived list of CWinsServer entries, with ServerList as the XML type name.
' Entries stay in insertion order. Copy clones every entry via CWinsServer.Copy, Equals pairs
' entries by position, and GetItemByIndex and GetItemByPriority return the earliest entry whose
' string matches. A list position has no tie to an entry's Index property, so they may differ.
Imports System.Xml.Serialization


Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' WINSサーバークラス
    ''' </summary>
    <XmlTypeAttribute(TypeName:="ServerList")> _
    Public Class CWinsServerList
        Inherits CollectionBase

        ''' <summary>
        ''' コレクション
        ''' </summary>
        <XmlElementAttribute(ElementName:="Server")> _
        Default Public Property Item(ByVal index As Integer) As CWinsServer
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException. Assigning
                ' Nothing is refused by CollectionBase with ArgumentNullException.
                Return CType(List(index), CWinsServer)
            End Get
            Set(ByVal Value As CWinsServer)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' リストへの追加
        ''' </summary>
        ''' <param name="value">追加するリスト</param>
        ''' <returns>リストのサイズ</returns>
        Public Function Add(ByVal value As CWinsServer) As Integer
            ' The result is the zero-based slot of the added entry, such as 1 for the second
            ' server, not the count. CollectionBase refuses Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' リスト内の位置を検索
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>検索結果</returns>
        Public Function IndexOf(ByVal value As CWinsServer) As Integer
            ' IndexOf, Contains and Remove compare through Object.Equals, which CWinsServer leaves
            ' as reference equality. An equal-valued Copy is therefore not found, and -1 is
            ' returned.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' リストの挿入
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入したいオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CWinsServer)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リストからの削除
        ''' </summary>
        ''' <param name="value">削除したいオブジェクト</param>
        Public Sub Remove(ByVal value As CWinsServer)
            ' CollectionBase throws ArgumentException if this exact instance is absent from the
            ' list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' オブジェクトが含まれているかを検索
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>検索結果</returns>
        Public Function Contains(ByVal value As CWinsServer) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CWinsServerList
            Dim newObj As New CWinsServerList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                newObj.Add(Me.Item(i).Copy)
            Next
            Return newObj
        End Function

        ''' <summary>
        ''' 一致比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWinsServerList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Equal counts are not enough, because entries are paired by position. Two lists with
            ' the same servers in swapped order fail at the first pair whose Priority or Index
            ' differs.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' IndexからWinsサーバーオブジェクトを取得する
        ''' </summary>
        ''' <param name="_Index">Index指定</param>
        ''' <returns>IndexにマッチするWinsサーバーオブジェクト or Nothing</returns>
        Public Function GetItemByIndex(ByVal _Index As String) As CWinsServer
            Dim I As Integer
            For I = 0 To Me.Count - 1
                ' With VB's = operator, Nothing equals an empty string. The earliest match in list
                ' order is returned, or Nothing for an empty list or no match.
                If Me.Item(I).Index = _Index Then
                    Return Me.Item(I)
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' PriorityからWinsサーバーオブジェクトを取得する
        ''' </summary>
        ''' <param name="_Priority">Priority指定</param>
        ''' <returns>PiorityにマッチするWinsサーバーオブジェクト or Nothing</returns>
        Public Function GetItemByPriority(ByVal _Priority As String) As CWinsServer
            Dim I As Integer
            For I = 0 To Me.Count - 1
                ' When two entries share a Priority such as Primary, only the earlier one is
                ' returned here.
                If Me.Item(I).Priority = _Priority Then
                    Return Me.Item(I)
                End If
            Next
            Return Nothing
        End Function

    End Class

End Namespace
