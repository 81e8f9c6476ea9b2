' Typed list of CDevice built on CollectionBase: the indexer, Add, Insert, Remove, IndexOf and
' Contains all pass through to the base class's inner list with CDevice signatures. Copy builds a
' new list from each element's own Copy. Equals compares two lists element by element in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV71
    ''' <summary>
    ''' CDevice Object List
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

#Region "Methods"

        ''' <summary>
        ''' Index bounds are checked by the base list. Reading casts the stored object back to
        ''' CDevice.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return DirectCast(List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Elements are added in the same order, so indexes match the source; each element is the
        ''' result of its own Copy rather than the same object.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim newList As New CDeviceList
            For i As Integer = 0 To Count - 1
                newList.Add(Me(i).Copy)
            Next
            Return newList
        End Function

        ''' <summary>
        ''' A null argument or a different count returns False. Otherwise elements are compared
        ''' pairwise at equal indexes, so the same devices in a different order are not equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count() Then
                Return False
            End If
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

    End Class
End Namespace
