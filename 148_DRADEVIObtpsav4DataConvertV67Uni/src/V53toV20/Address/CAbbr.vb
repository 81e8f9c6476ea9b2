' Converts address abbreviation data from V53 down to V20 by chaining existing converters: V53 to
' V30, then V30 to V23, then V23 to V20. Each public method builds the two intermediate results
' from scratch. Only the last step receives the caller's destination, so the intermediates are
' dropped after the call.
Namespace V53toV20.Address
Public Class CAbbr
#Region "API"
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
        Dim midList As v2.DataObjectV23.Device.Address.CAbbrCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(midList)
    End Function

    ''' <summary>
    ''' The whole source list is converted to V23 first; the V23-to-V20 MoveCollection then decides
    ''' which entries from intStartIndex receive data, and its count is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim midList As v2.DataObjectV23.Device.Address.CAbbrCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(midList, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
        Dim midSource As v3.DataObjectV30.Device.Address.CAbbr = _
            DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing)
        Dim midDest As v2.DataObjectV23.Device.Address.CAbbr = _
            DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(midSource, Nothing)

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(midDest, dest)
    End Function
#End Region

End Class
End Namespace
