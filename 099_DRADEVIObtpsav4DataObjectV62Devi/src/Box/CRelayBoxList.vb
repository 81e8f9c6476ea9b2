' Keeps an ordered list of CBoxInfo objects on CollectionBase, with typed Item, Add, IndexOf,
' Insert, Remove and Contains wrappers around the protected List. XmlSerializer reads and writes
' it as a collection through Add and the integer Default Item property. Copy gives an
' element-by-element deep clone, and Equals compares element by element in index order.
Namespace Box
    ''' <summary>
    ''' RelayBoxリスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase
        ''' <summary>
        ''' XmlSerializer creates the list through this public parameterless constructor before it
        ''' adds the deserialized elements.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value></value>
        ''' <returns>Boxオブジェクト</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' CType throws InvalidCastException if the slot holds another type, which can only
                ' happen when an element was added through the untyped IList interface of
                ' CollectionBase.
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' RelayBoxの追加
        ''' </summary>
        ''' <param name="value">追加するRelayBox</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' The returned index is Count-1 after the call; a Nothing value is refused by
            ' CollectionBase with ArgumentNullException.
            Add = List.Add(value)
        End Function
        ''' <summary>
        ''' RelayBoxのインデックスを返す
        ''' </summary>
        ''' <param name="value">RelayBox</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function
        ''' <summary>
        ''' 指定位置にRelayBoxを挿入する
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">RelayBox</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            ' index may run from 0 to Count; inserting at Count appends, and any other value
            ' throws ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 指定したRelayBoxをリストから削除
        ''' </summary>
        ''' <param name="value">削除するRelayBox</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Matching is by instance, not by content, because CBoxInfo does not override
            ' Object.Equals; a box that is not in the list makes CollectionBase throw
            ' ArgumentException.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' 指定したRelayBoxがリストに含まれているかを返す
        ''' </summary>
        ''' <param name="value">RelayBox</param>
        ''' <returns>Trueならば含まれている</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            ' A Copy of a listed box gives False here, since only the same instance matches.
            Contains = List.Contains(value)
        End Function
        ''' <summary>
        ''' 自クラスの複製を返します
        ''' </summary>
        ''' <returns>複製された自クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRelayBoxList
            ' Every box is cloned with CBoxInfo.Copy in index order, so changes to the clone's
            ' boxes, edit flags included, do not reach this list.
            Dim clone As CRelayBoxList = New CRelayBoxList
            For i As Integer = 0 To Me.Count - 1
                clone.Add(Me.Item(i).Copy)
            Next
            Return clone
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトと自クラスの内容が一致するかを返します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致する場合、True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            ' Nothing or a different count gives False. Otherwise each pair at the same index must
            ' pass CBoxInfo.Equals, so order matters and edit flags are ignored.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
