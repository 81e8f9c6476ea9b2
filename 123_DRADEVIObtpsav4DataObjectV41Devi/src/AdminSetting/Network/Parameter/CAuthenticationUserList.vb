' Keeps an ordered, XML-serializable collection of CAuthenticationUser entries on top of
' CollectionBase, whose typed members cast to and from the untyped inner list. Copy builds a new
' list from each entry's Copy. Equals first compares counts and then compares entry by entry in
' position order with CAuthenticationUser.Equals.
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationUserList")> _
    Public Class CAuthenticationUserList
        Inherits CollectionBase
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        ' メソッド
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－

        '----------------------------------------------------------------------
        '機能：コレクションに追加する（インデクサ）
        '引数：index : 適用インデックス
        '戻値：なし
        '----------------------------------------------------------------------
        Public Default Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                ' Casts back from the inner list, and XmlSerializer uses this Integer indexer
                ' together with Add. An index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CAuthenticationUser)
            End Get
            Set(ByVal Value As CAuthenticationUser)
                MyBase.List(index) = Value
            End Set
        End Property

        '----------------------------------------------------------------------
        '機能：コレクションに追加する
        '引数：value : 追加オブジェクト
        '戻値：インデックス
        '----------------------------------------------------------------------
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            ' Appends at the end and returns the new zero-based position, so the third Add on an
            ' empty list returns 2.
            Return (MyBase.List.Add(value))
        End Function

        '----------------------------------------------------------------------
        '機能：コレクション内のオブジェクトを検索する
        '引数：value : 検索オブジェクト
        '戻値：インデックス
        '----------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            ' The inner list matches with Object.Equals, not with CAuthenticationUser's typed
            ' Equals overload, and returns -1 when nothing matches.
            Return (MyBase.List.IndexOf(value))
        End Function

        '----------------------------------------------------------------------
        '機能：コレクション内の特定インデックスにオブジェクトを挿入する
        '引数：index : 適用インデックス
        '　　：value : 追加オブジェクト
        '戻値：なし
        '----------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            ' Items at and after index shift up by one, and inserting at Count appends.
            MyBase.List.Insert(index, value)
        End Sub

        '----------------------------------------------------------------------
        '機能：コレクションから指定オブジェクトを削除する
        '引数：value : 削除オブジェクト
        '戻値：なし
        '----------------------------------------------------------------------
        Public Sub Remove(ByVal value As CAuthenticationUser)
            ' Matches the same way as IndexOf and removes only the first match.
            MyBase.List.Remove(value)
        End Sub

        '----------------------------------------------------------------------
        '機能：コレクション内に指定オブジェクトが存在するか
        '引数：value : 検索オブジェクト
        '戻値：判定(True / False)
        '----------------------------------------------------------------------
        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            ' Uses Object.Equals matching, like IndexOf, so an entry with equal fields but a
            ' different identity may not be found.
            Return (MyBase.List.Contains(value))
        End Function

        '----------------------------------------------------------------------
        '機能：コピー生成
        '戻値：生成情報
        '----------------------------------------------------------------------
        Public Function Copy() As CAuthenticationUserList
            Dim objInfo As CAuthenticationUserList = New CAuthenticationUserList()
            Dim intIndex As Integer

            ' Entries are copied in order through CAuthenticationUser.Copy, so each entry in the
            ' result is a new object with the same field values.
            For intIndex = 0 To Count - 1
                objInfo.Add(Me(intIndex).Copy())
            Next

            Return (objInfo)
        End Function

        '----------------------------------------------------------------------
        '機能：内容比較
        '引数：objInfo : 比較対象
        '戻値：判定(True / False)
        '----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            Dim intIndex As Integer

            ' A Nothing argument counts as unequal.
            If objInfo Is Nothing Then
                Return (False)
            End If
            ' The count check also keeps the loop from indexing past the end of objInfo.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For intIndex = 0 To Me.Count - 1
                ' Calls the typed Equals of objInfo's entry, which compares every field, so the
                ' same entries in a different order make the lists unequal.
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

    End Class

End Namespace
