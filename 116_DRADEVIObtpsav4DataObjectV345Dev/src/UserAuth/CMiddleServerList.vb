' Typed CollectionBase list of CMiddleServerControl items. The typed Add, Insert, Remove, IndexOf,
' Contains and indexer all go through CollectionBase.List, so its validation applies. Copy and
' Equals walk the items by index, which makes both order-sensitive.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    '''     ミドルサーバーコントロールクラスリスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV345.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        '''     オブジェクトのコピーを作成します。
        ''' </summary>
        Public Function Copy() As CMiddleServerList
            Dim cloneValue As New CMiddleServerList()

            For i As Integer = 0 To Me.Count - 1
                ' Each item must be non-null because its Copy is called; the clone keeps the same
                ' order and count.
                cloneValue.Add(Me(i).Copy)
            Next

            Return (cloneValue)
        End Function

        ''' <summary>
        '''     対象オブジェクトの値とすべてが一致するか調べます。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>一致する場合は True を返します。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean

            ' A Nothing argument returns False rather than throwing, unlike the Equals methods of
            ' the classes that hold this list.
            If objInfo Is Nothing Then
                Return (False)
            End If

            '個数が違えば false
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Items are compared pairwise by position, so the same items in a different order
                ' return False; the first mismatch ends the loop.
                If objInfo(i).Equals(Me(i)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

        ''' <summary>
        '''     インデクサー(VB用）
        ''' </summary>
        ''' <param name="index"></param>
        ''' <returns>CMiddleServerControl</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return (CType(List(index), CMiddleServerControl))
            End Get
            Set(ByVal Value As CMiddleServerControl)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            ' Returns the index the item was placed at; CollectionBase validation rejects Nothing
            ' with ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデックス検索
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CMiddleServerControl)
            ' CollectionBase throws ArgumentException when the item is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return (List.Contains(value))
        End Function
    End Class
End Namespace
