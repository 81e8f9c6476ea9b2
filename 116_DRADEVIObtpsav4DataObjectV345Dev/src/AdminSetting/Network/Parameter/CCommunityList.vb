' A typed list of community entries built on CollectionBase, with an added lookup by access right.
' The storage members pass to the inner List, and Copy clones each entry. Equals compares the
' count and then each position in order. GetItemByAccessRight returns the first entry with a given
' access right.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("CommunityList")> _
    Public Class CCommunityList
        Inherits CollectionBase

        ''' <summary>
        ''' リストの指定された位置にある要素を取得または設定する
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CCommunity
            Get
                ' Casts back to the entry type. An out-of-range index raises
                ' ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CCommunity)
            End Get
            Set(ByVal Value As CCommunity)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' リストの末尾にオブジェクトを追加する
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As CCommunity) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. Otherwise this returns
            ' the new zero-based position.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' リストの内の特定のオブジェクトの位置を検索する
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>対象オブジェクトの位置</returns>
        Public Function IndexOf(ByVal value As CCommunity) As Integer
            ' Matches by reference through Object.Equals(Object), which the entry class does not
            ' override.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクトをリストの指定した位置に挿入する
        ''' </summary>
        ''' <param name="index">オブジェクトを挿入する位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCommunity)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 対象オブジェクトをリストから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CCommunity)
            ' If the instance is not in the list, CollectionBase raises ArgumentException.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 配列内で、指定した要素が含まれているかどうかを確認
        ''' </summary>
        ''' <param name="value">検査するオブジェクト</param>
        ''' <returns>検査結果</returns>
        Public Function Contains(ByVal value As CCommunity) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommunityList
            Dim objNew As New CCommunityList
            For i As Integer = 0 To Me.Count - 1
                ' Each entry is cloned, so editing an entry in the copy leaves this list's entry
                ' unchanged.
                objNew.Add(Me(i).Copy)
            Next
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>リスト内の順番まで同じであることが条件です</remarks>
        Public Function Equals(ByVal objInfo As CCommunityList) As Boolean
            ' Order matters: lists that hold the same entries in a different order are unequal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' 指定されたアクセス権に該当するアイテムを返します
        ''' </summary>
        ''' <param name="_AccessRight">検索対象アクセス権</param>
        ''' <returns>CCommunity</returns>
        ''' <remarks></remarks>
        Public Function GetItemByAccessRight(ByVal _AccessRight As String) As CCommunity
            ' Scans from the front, so with two "ReadOnly" entries the earlier one is returned.
            ' Nothing comes back when none matches or the list is empty.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).AccessRight = _AccessRight Then
                    Return Me(i)
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
