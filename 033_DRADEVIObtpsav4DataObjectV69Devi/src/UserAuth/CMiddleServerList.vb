' Keeps CMiddleServerControl entries in insertion order as a typed wrapper over CollectionBase,
' whose List validates every add, insert and set. Copy builds a new list from each entry's own
' Copy, and Equals compares two lists position by position; CMiddleServerInf relies on both when
' it copies or compares itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Namespace UserAuth
    ''' <summary>
    ''' ミドルサーバーの連携先機器情報リストを保持するクラスです
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits CollectionBase

#Region " プロパティ "
        ''' <summary>
        ''' インデックスに対応する要素を取得します
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                ' CType throws InvalidCastException if a stored element is not a
                ' CMiddleServerControl, and an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CMiddleServerControl)
            End Get
            Set(ByVal Value As CMiddleServerControl)
                MyBase.List(index) = Value
            End Set
        End Property
#End Region

#Region " メソッド "
        ''' <summary>
        ''' リストの末尾に要素を追加します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            ' Going through List rather than InnerList runs CollectionBase validation, so a
            ' Nothing value throws ArgumentNullException; the return value is the new element's
            ' index.
            Return MyBase.List.Add(value)
        End Function
        ''' <summary>
        ''' リストの中で指定された対象に最初に検索された位置を返します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return MyBase.List.IndexOf(value)
        End Function
        ''' <summary>
        ''' 指定されたインデックス位置にあるリストに特定の要素を挿入します
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            MyBase.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' リストから特定のオブジェクトを検索して最初に発生する項目を削除します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CMiddleServerControl)
            ' CollectionBase throws ArgumentException when value is not in the list, and it
            ' removes only the first match.
            MyBase.List.Remove(value)
        End Sub
        ''' <summary>
        ''' 特定の要素が要素に含まれているかどうかを特定してください
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return MyBase.List.Contains(value)
        End Function
        ''' <summary>
        ''' 等しいオブジェクトのコピーを作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerList
            Dim objMiddList As New CMiddleServerList
            For indMC As Integer = 0 To Me.Count - 1
                ' Each element in the new list comes from that element's own Copy, not from the
                ' original reference.
                objMiddList.Add(Me.Item(indMC).Copy)
            Next
            Return objMiddList
        End Function

        ''' <summary>
        ''' オブジェクトの値が等しいかどうかを判断します
        ''' </summary>
        ''' <param name="objInfo">比較対象となるオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            If objInfo Is Nothing Then Return False

            ' Order matters: lists [A, B] and [B, A] have equal counts but fail at index 0, while
            ' two empty lists are equal.
            If objInfo.Count <> Me.Count Then Return False
            For ic As Integer = 0 To Me.Count - 1
                ' The call is made on the argument's element, so that element's Equals decides
                ' each pair.
                If objInfo.Item(ic).Equals(Me.Item(ic)) = False Then Return False
            Next

            Return True
        End Function
#End Region
    End Class
End Namespace
