' Converts V4.2.2 CAbbr data down to V2.0 by chaining three converters: V4.2.2 to V3.0, V3.0 to
' V2.3, then V2.3 to V2.0. Each method builds intermediate V3.0 and V2.3 objects and gives only
' the last stage the caller's target, so the result is whatever the V2.3 to V2.0 converter
' produces.
Namespace V422toV20.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
        Dim v20DataConvert As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        Dim v30DataTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        ' Both intermediate collections are built from scratch on every call.
        v30DataTemp = V422toV30.Address.CAbbr.CreateCollection(sourceList)
        v20DataConvert = V30toV23.Address.CAbbr.CreateCollection(v30DataTemp)
        CreateCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(v20DataConvert)

    End Function
    ''' <summary>
    ''' The whole source list is converted to V2.3 first. The V2.3 to V2.0 MoveCollection then
    ''' places items into destList from intStartIndex, and its count is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection, _
                                        ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                        ByVal intStartIndex As Integer) As Integer
        Dim v20DataConvert As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        Dim v30DataTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        v30DataTemp = V422toV30.Address.CAbbr.CreateCollection(sourceList)
        v20DataConvert = V30toV23.Address.CAbbr.CreateCollection(v30DataTemp)
        MoveCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(v20DataConvert, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr, _
                                     ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
        Dim v20DataTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
        Dim v30DataTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        ' The intermediate stages get Nothing as their target, so they build new objects; only the
        ' final stage receives dest.
        v30DataTemp = V422toV30.Address.CAbbr.ConvertItem(source, Nothing)
        v20DataTemp = V30toV23.Address.CAbbr.ConvertItem(v30DataTemp, Nothing)
        ConvertItem = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(v20DataTemp, dest)

    End Function
End Class
End Namespace
