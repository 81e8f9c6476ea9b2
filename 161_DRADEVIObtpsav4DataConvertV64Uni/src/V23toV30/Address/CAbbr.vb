' Converts abbreviation entries and collections from V23 to V30 by forwarding every call, with
' unchanged arguments, to the V23toV30 CAbbr converter in DataConvertV30. Unlike the V20toV64
' classes, there is a single stage and no intermediate object.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30.Address
    Public Class CAbbr
        Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim destList As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return destList
        End Function
        Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The Integer returned by the DataConvertV30 MoveCollection is passed back to the
            ' caller unchanged.
            Return DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Return DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
