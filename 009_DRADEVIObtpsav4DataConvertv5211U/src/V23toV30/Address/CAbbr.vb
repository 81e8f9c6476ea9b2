' Exposes the v2.3-to-v3.0 address abbreviation converters under this assembly's namespace; each
' method forwards its arguments unchanged to the matching method of the v3.0 conversion library
' and returns its result.
Namespace V23toV30.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection _
            ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' The Integer result and any change to destList come straight from the v3.0 library's
        ''' MoveCollection, which receives destList ByRef and the start index as given.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection _
            , ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr _
            ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
