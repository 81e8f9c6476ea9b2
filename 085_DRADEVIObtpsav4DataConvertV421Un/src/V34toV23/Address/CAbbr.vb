' Converts address abbreviation data from the V34 model to V23 in two steps: first V34 to V30,
' then V30 to V23. No state is kept between calls. The V30 data exists only as an intermediate
' value handed from the first converter to the second.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Namespace V34toV23.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
        Dim convData As DataObjectV30.Device.Address.CAbbrCollection = V34toV30.Address.CAbbr.CreateCollection(sourceList)
        ' OutV20Data holds the V23-typed result, whatever its name suggests.
        Dim OutV20Data As DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(convData)
        Return OutV20Data
    End Function


    ''' <summary>
    ''' The whole source list is turned into a V30 collection first. The move into destList, the
    ''' start index and the Integer result are then handled by the V30-to-V23 MoveCollection.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim convData As DataObjectV30.Device.Address.CAbbrCollection = V34toV30.Address.CAbbr.CreateCollection(sourceList)
        Return V30toV23.Address.CAbbr.MoveCollection(convData, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, _
                                        ByRef dest As DataObjectV23.Device.Address.CAbbr) _
                                         As DataObjectV23.Device.Address.CAbbr
        Dim tempValue As DataObjectV34.Device.Address.CAbbr = source
        Dim convValue As DataObjectV30.Device.Address.CAbbr = Nothing
        ' The V30 item comes from the return value. Only the final stage receives the caller's
        ' ByRef dest.
        Dim tmp As DataObjectV30.Device.Address.CAbbr = _
            V34toV30.Address.CAbbr.ConvertItem(tempValue, convValue)
        Return V30toV23.Address.CAbbr.ConvertItem(tmp, dest)
    End Function

End Class
End Namespace
