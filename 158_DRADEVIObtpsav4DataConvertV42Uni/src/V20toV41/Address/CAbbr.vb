' Converts v2.0 address abbreviation entries to v4.1 by forwarding each call unchanged to the
' V20toV41 CAbbr converter in the DataConvertV41 package, with no intermediate versions.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V20toV41.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' Converted entries are placed into the caller's destList from intStartIndex, and the
        ''' returned Integer is exactly what the forwarded call returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' dest is passed on ByRef along with source.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As Device.Address.CAbbr) As Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
