' A typed list of authentication users built on CollectionBase, whose inner List does the storage.
' Add, Insert, Remove, IndexOf and Contains pass straight to that inner list. Copy deep-copies
' each user through the user's own Copy. Equals compares two lists element by element, in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("AuthenticationUserList")> _
    Public Class CAuthenticationUserList
        Inherits CollectionBase

        ''' <summary>
        ''' リストの指定された位置にある要素を取得または設定する
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                ' Casts the stored object back to the element type. An index outside 0 to Count -
                ' 1 raises ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CAuthenticationUser)
            End Get
            Set(ByVal Value As CAuthenticationUser)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' リストの末尾にオブジェクトを追加する
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. Otherwise this returns
            ' the new zero-based position, which equals the count before the call.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' リストの内の特定のオブジェクトの位置を検索する
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>対象オブジェクトの位置</returns>
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            ' Matching uses Object.Equals(Object), which the user class's typed Equals does not
            ' override, so lookup is by reference. A copy with equal values returns -1.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクトをリストの指定した位置に挿入する
        ''' </summary>
        ''' <param name="index">オブジェクトを挿入する位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 対象オブジェクトをリストから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CAuthenticationUser)
            ' Removes only the same instance. If that instance is not in the list, CollectionBase
            ' raises ArgumentException.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 配列内で、指定した要素が含まれているかどうかを確認
        ''' </summary>
        ''' <param name="value">検査するオブジェクト</param>
        ''' <returns>検査結果</returns>
        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            ' Like IndexOf, this matches by reference, not by field values.
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationUserList
            Dim objNew As New CAuthenticationUserList
            For i As Integer = 0 To Me.Count - 1
                ' Each element is cloned, so changes to a user in the copy do not reach this list.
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
        Public Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            ' Returns False for Nothing, then for a different count, then at the first position
            ' whose users differ. Order matters, so [A, B] and [B, A] are unequal.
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
    End Class
End Namespace
