' Converts v7.2 address abbreviation data into the v2.0 object model by chaining three stage
' converters, V72toV30, V30toV23 and V23toV20, with each stage's output feeding the next. The
' class keeps no state, so every call is independent. CreateCollection and MoveCollection both
' rebuild the whole v2.3 collection first and differ only in the last stage. ConvertItem threads a
' single item through the same chain.
Namespace V72toV20.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DataConvertV72.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV72.UnityToUnity.V72toV30.Address.CAbbr.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' Only the final stage receives destList and intStartIndex, and its integer result is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DataConvertV72.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV72.UnityToUnity.V72toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
        Dim source30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
        Dim dest23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DataConvertV72.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(DataConvertV72.UnityToUnity.V72toV30.Address.CAbbr.ConvertItem(source, source30), dest23), dest)
    End Function
End Class
End Namespace
