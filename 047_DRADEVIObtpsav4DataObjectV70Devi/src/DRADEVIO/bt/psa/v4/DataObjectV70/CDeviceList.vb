' A typed list of CDevice objects built on CollectionBase. The typed Add, Insert, Remove, IndexOf
' and Contains methods and the indexer all pass through to the inner List, and the indexer casts
' each stored element back to CDevice. Copy and Equals walk the elements by index in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV70

    <System.Xml.Serialization.XmlType(Namespace:="DataObject")>
    Public Class CDeviceList
        Inherits CollectionBase
        Public Sub New()
            'nop
        End Sub

        Public Default Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(Me.List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return (Me.List.Contains(value))
        End Function
        ''' <summary>
        ''' デバイスリストのディープコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceList
            ' Each element is cloned with CDevice.Copy, so the new list shares no device objects
            ' with this one.
            Dim obj As New CDeviceList

            For i As Integer = 0 To Count - 1
                obj.Add(Me(i).Copy)
            Next

            Return obj

        End Function
        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            ' Nothing, or a list with a different count, gives False at once. Otherwise elements
            ' are compared in pairs by position through CDevice.Equals, so the same devices in
            ' another order are not equal.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Count - 1
                If (objInfo(i).Equals(Me(i)) = False) Then Return False
            Next

            Return True
        End Function

    End Class

End Namespace
