' Converts CAbbr address entries in the reverse direction, from V3.0 down to V2.0, by stepping
' through V2.3. The V30toV23 converter runs first and the V2.3 library's V23toV20 converter
' second. Collection creation, range copy and single-item conversion all follow that order.
Namespace V30toV20.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
            Dim destObjV23 As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV34.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            Dim destObj As v2.DataObject.Device.Address.CAbbrCollection = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(destObjV23)
            Return destObj
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                   ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, _
                                   ByVal intStartIndex As Integer) As Integer
            Dim retValue As Integer
            ' The full V3.0 list becomes a V2.3 collection first. The V23toV20 MoveCollection then
            ' copies into destList from intStartIndex and returns its Integer result.
            Dim map As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV34.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            retValue = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(map, destList, intStartIndex)
            Return retValue
        End Function

        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            ' Nothing is passed as the V2.3 destination, so only dest is handed to the
            ' V2.3-to-V2.0 step.
            Dim retItemV23 As v2.DataObjectV23.Device.Address.CAbbr = v4.DataConvertV34.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
            Dim retItem As v2.DataObject.Device.Address.CAbbr = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(retItemV23, dest)
            Return retItem
        End Function

    End Class
End Namespace
