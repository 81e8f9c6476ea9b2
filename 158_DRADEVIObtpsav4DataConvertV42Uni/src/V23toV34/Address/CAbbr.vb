' Converts address abbreviation data from V23 to V34 in two hops: it calls the V23toV30 CAbbr
' converter, then the V30toV34 one, and returns what the second hop produces. No state is kept,
' and the V30 intermediate lives for one call only.
Namespace V23toV34.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection

        Dim tempList1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        tempList1 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        destList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection(tempList1)

        Return destList
    End Function

    ''' <summary>
    ''' The whole source is converted to a V30 collection before anything is moved. The V30toV34
    ''' MoveCollection then works on the caller's ByRef destList from intStartIndex, and its count
    ''' is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim intCreateCount As Integer

        Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        tempList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        intCreateCount = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(tempList, destList, intStartIndex)

        Return intCreateCount
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        ' The first hop gets Nothing as its destination; only dest, passed ByRef, is handed to the
        ' second hop, so the caller's variable follows any replacement that hop makes.
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem(tempItem, dest)

        Return destItem
    End Function

End Class
End Namespace
