' A typed list of auto-configuration entries built on CollectionBase. The typed members pass
' straight to the inner List. Copy clones each entry through the entry's own Copy, and Equals
' checks the count and then each position in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("AutoConfigList")> _
    Public Class CAutoConfigList
        Inherits CollectionBase

        ''' <summary>
        ''' リストの指定された位置にある要素を取得または設定する
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                ' Casts back to the entry type. An index outside 0 to Count - 1 raises
                ' ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CAutoConfig)
            End Get
            Set(ByVal Value As CAutoConfig)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' リストの末尾にオブジェクトを追加する
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As CAutoConfig) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. Otherwise this returns
            ' the zero-based position of the new entry, which equals the count before the call.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' リストの内の特定のオブジェクトの位置を検索する
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>対象オブジェクトの位置</returns>
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            ' Matching uses Object.Equals(Object), which the entry class does not override, so
            ' only the same instance is found. An entry with equal values gives -1.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクトをリストの指定した位置に挿入する
        ''' </summary>
        ''' <param name="index">オブジェクトを挿入する位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 対象オブジェクトをリストから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CAutoConfig)
            ' Removes only the same instance. If it is absent, CollectionBase raises
            ' ArgumentException.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 配列内で、指定した要素が含まれているかどうかを確認
        ''' </summary>
        ''' <param name="value">検査するオブジェクト</param>
        ''' <returns>検査結果</returns>
        Public Function Contains(ByVal value As CAutoConfig) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoConfigList
            Dim objNew As New CAutoConfigList
            For i As Integer = 0 To Me.Count - 1
                ' Entries are cloned, so the new list shares none of them with this one.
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
        Public Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            ' Nothing and a differing count both give False before any element is compared. A
            ' single differing entry, even one that differs only in position, also gives False.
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
