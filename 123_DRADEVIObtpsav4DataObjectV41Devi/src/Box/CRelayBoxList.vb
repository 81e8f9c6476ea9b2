' Typed list of CBoxInfo items built on CollectionBase. Add, insert, lookup and removal pass
' straight to the base list, and Item casts each stored object back to CBoxInfo on read. Copy
' produces a new list holding each item's Copy result in the same order, and Equals compares two
' lists item by item.
Namespace Box
    ''' <summary>
    ''' 中継BOXリスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

        ''' <summary>デフォルトコンストラクタ</summary>
        Public Sub New()
        End Sub
        ''' <summary>値の取得・設定</summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List(index) = value
            End Set
        End Property
        ''' <summary>中継BOX追加処理</summary>
        ''' <param name="value">BOX情報クラス</param>
        ''' <returns></returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the zero-based position of the appended item, for example 0 for the first
            ' Add into an empty list. Adding Nothing throws ArgumentNullException, because
            ' CollectionBase's default validation rejects null.
            Return List.Add(value)
        End Function
        ''' <summary>IndexOf</summary>
        ''' <param name="value">BOX情報クラス</param>
        ''' <returns></returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' IndexOf, Remove and Contains match items through the underlying ArrayList, which
            ' uses the items' Equals(Object), not the typed Equals overloads. IndexOf gives -1
            ' when nothing matches.
            Return List.IndexOf(value)
        End Function
        ''' <summary>Insert</summary>
        ''' <param name="index">index</param>
        ''' <param name="value">BOX情報クラス</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>中継BOX削除処理</summary>
        ''' <param name="value">BOX情報クラス</param>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Only the first matching item is removed, and nothing happens if none matches.
            List.Remove(value)
        End Sub
        ''' <summary>中継BOX検索・存在チェック処理</summary>
        ''' <param name="value">BOX情報クラス</param>
        ''' <returns>存在する場合、true</returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function


        ''' <summary>
        ''' 複製する
        ''' </summary>
        ''' <returns>複製したBOXを格納する中継BOXリスト</returns>
        Public Overloads Function Copy() As CRelayBoxList
            Dim ret As New CRelayBoxList()

            ' 追加する
            For i As Integer = 0 To Me.Count - 1
                ret.Add(Me.Item(i).Copy)
            Next

            Return ret
        End Function
        ''' <summary>
        ''' データを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>データが等しい場合、true</returns>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            ' Nothing and lists of a different length are rejected before any item is touched.
            If (objInfo Is Nothing) Then Return False
            If (objInfo.Count <> Me.Count) Then Return False

            ' The comparison is by position, so the same boxes in another order are not equal.
            For i As Integer = 0 To Count - 1
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then Return False
            Next
            Return True

        End Function
    End Class
End Namespace
