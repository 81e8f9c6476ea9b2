' Keeps an ordered, typed list of CConsumable items on top of CollectionBase, serialized under the
' AdminInfo XML namespace. The typed members pass straight through to the inner List. Copy
' rebuilds the list from each item's own Copy. Equals compares the counts and then the items
' position by position.
Imports System.Collections.Generic
Imports System.Xml.Serialization
Namespace AdminInfo
    '
    ' ConsumableListオブジェクト
    '
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable
            Get
                ' The cast fails only if a non-CConsumable was placed in the underlying list. An
                ' index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
                Return CType(List(index), DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable) As Integer
            ' Returns the index at which the item was added, which is the previous Count.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable) As Integer
            ' IndexOf, Remove and Contains match through Equals(Object), not through the typed
            ' Equals that this class's Equals uses.
            Return List.IndexOf(value)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CConsumableList
            Dim objInfo As New CConsumableList
            ' Items are copied in order, each through its own Copy, so the new list holds no item
            ' reference shared with this one.
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            ' Nothing gives False, and a count mismatch returns before any item is compared. Order
            ' matters: [a, b] against [b, a] is False even though the items are the same.
            If IsNothing(objInfo) Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
