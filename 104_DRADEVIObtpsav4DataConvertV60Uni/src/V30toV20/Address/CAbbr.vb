' Downgrades V3.0 address abbreviation data to the V2.0 object model in two stages. The V30toV23
' converter in the V6.0 conversion library produces V2.3 objects, and the V23toV20 converter then
' turns those into V2.0 objects. Despite the region label, the input here is V3.0, and the V2.3
' form exists only as an intermediate.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV60


Namespace V30toV20.Address
Public Class CAbbr

#Region "Convert 23 to 20"
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(v4.DataConvertV60.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' sourceList is fully converted to V2.3 before the V2.0 stage applies destList and
        ' intStartIndex. That stage's Integer result is returned as is.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(v4.DataConvertV60.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(v4.DataConvertV60.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function


#End Region

End Class
End Namespace
