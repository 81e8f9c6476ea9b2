' Converts address abbreviation entries from V65 to V23 by way of the V30 model. Each method first
' calls the matching V65toV30 converter, then passes that V30 result to the V30toV23 converter of
' the same name.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V65toV23.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
        Dim destCollection As DataObjectV30.Device.Address.CAbbrCollection = V65toV30.Address.CAbbr.CreateCollection(sourceList)
        Return V30toV23.Address.CAbbr.CreateCollection(destCollection)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim destCollection As DataObjectV30.Device.Address.CAbbrCollection = V65toV30.Address.CAbbr.CreateCollection(sourceList)
        ' The whole source is first converted into a new V30 collection. Filling destList and the
        ' returned value come entirely from V30toV23 MoveCollection.
        Return V30toV23.Address.CAbbr.MoveCollection(destCollection, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
        ' The V30 intermediate is always newly created; only the caller's dest is passed on for
        ' reuse.
        Dim destV30 As DataObjectV30.Device.Address.CAbbr = V65toV30.Address.CAbbr.ConvertItem(source, Nothing)
        Return V30toV23.Address.CAbbr.ConvertItem(destV30, dest)
    End Function
End Class
End Namespace
