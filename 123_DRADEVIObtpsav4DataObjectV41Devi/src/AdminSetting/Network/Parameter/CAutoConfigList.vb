' Keeps an ordered, XML-serializable collection of CAutoConfig entries on top of CollectionBase,
' whose typed members cast to and from the untyped inner list. Copy rebuilds the list from each
' entry's Copy. Equals compares the counts and then the entries position by position with
' CAutoConfig.Equals, so order matters.
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="AutoConfigList")> _
    Public Class CAutoConfigList
        Inherits CollectionBase
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        ' メソッド
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－

        '----------------------------------------------------------------------
        '機能：コレクションに追加する（インデクサ）
        '引数：index : 適用インデックス
        '戻値：なし
        '----------------------------------------------------------------------
        Public Default Property Item(ByVal index As Integer) As CAutoConfig
            Get
                ' Casts back from the inner list, and XmlSerializer relies on this Integer indexer
                ' together with Add. An index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CAutoConfig)
            End Get
            Set(ByVal Value As CAutoConfig)
                MyBase.List(index) = Value
            End Set
        End Property

        '----------------------------------------------------------------------
        '機能：コレクションに追加する
        '引数：value : 追加オブジェクト
        '戻値：インデックス
        '----------------------------------------------------------------------
        Public Function Add(ByVal value As CAutoConfig) As Integer
            ' Appends and returns the zero-based position of the new entry, so the first Add on an
            ' empty list returns 0.
            Return (MyBase.List.Add(value))
        End Function

        '----------------------------------------------------------------------
        '機能：コレクション内のオブジェクトを検索する
        '引数：value : 検索オブジェクト
        '戻値：インデックス
        '----------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            ' The inner list matches with Object.Equals, not with CAutoConfig's typed Equals
            ' overload, and returns -1 when nothing matches.
            Return (MyBase.List.IndexOf(value))
        End Function

        '----------------------------------------------------------------------
        '機能：コレクション内の特定インデックスにオブジェクトを挿入する
        '引数：index : 適用インデックス
        '　　：value : 追加オブジェクト
        '戻値：なし
        '----------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)
            ' Items at and after index shift up by one. Inserting at Count appends, and an index
            ' below 0 or above Count throws ArgumentOutOfRangeException.
            MyBase.List.Insert(index, value)
        End Sub

        '----------------------------------------------------------------------
        '機能：コレクションから指定オブジェクトを削除する
        '引数：value : 削除オブジェクト
        '戻値：なし
        '----------------------------------------------------------------------
        Public Sub Remove(ByVal value As CAutoConfig)
            ' Matches the same way as IndexOf and removes only the first match.
            MyBase.List.Remove(value)
        End Sub

        '----------------------------------------------------------------------
        '機能：コレクション内に指定オブジェクトが存在するか
        '引数：value : 検索オブジェクト
        '戻値：判定(True / False)
        '----------------------------------------------------------------------
        Public Function Contains(ByVal value As CAutoConfig) As Boolean
            ' Uses the same Object.Equals matching as IndexOf.
            Return (MyBase.List.Contains(value))
        End Function

        '----------------------------------------------------------------------
        '機能：コピー生成
        '戻値：生成情報
        '----------------------------------------------------------------------
        Public Function Copy() As CAutoConfigList
            Dim objInfo As CAutoConfigList = New CAutoConfigList()
            Dim intIndex As Integer

            ' Each entry is copied through CAutoConfig.Copy in order, giving new objects with the
            ' same three strings; an empty list gives an empty copy.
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
        Public Overloads Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            Dim intIndex As Integer

            ' A Nothing argument counts as unequal.
            If objInfo Is Nothing Then
                Return (False)
            End If
            ' Differing counts end the check early and keep the loop below within objInfo's
            ' bounds.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For intIndex = 0 To Me.Count - 1
                ' The typed CAutoConfig.Equals compares Index, Name and Enable as exact text, so
                ' entries that differ only in order or in letter case make the lists unequal.
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

    End Class

End Namespace
