' Converts address abbreviation entries from the v2.0 model to the v3.45 model in three stages:
' v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v3.45, each fed the previous stage's return value.
Namespace V20toV345.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV345.Device.Address.CAbbrCollection
        Return v4.DataConvertV345.UnityToUnity.V30toV345.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
    End Function
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV345.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The intermediate stages only create collections; the move into destList at intStartIndex
        ' and the returned Integer come from the final v3.0 to v3.45 stage.
        Return V30toV345.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
    End Function
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v4.DataObjectV345.Device.Address.CAbbr) As v4.DataObjectV345.Device.Address.CAbbr
        ' Nothing goes to the first two stages as destination, so dest reaches only the last one.
        Return V30toV345.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
