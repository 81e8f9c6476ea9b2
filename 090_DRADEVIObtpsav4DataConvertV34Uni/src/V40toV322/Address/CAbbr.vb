' Turns V40 address book entries into V322 ones by passing every argument unchanged to the
' same-named class under DataConvertV322.UnityToUnity.V40toV322.Address and returning its result.
' Nothing is stored here, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v3

Namespace V40toV322.Address
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is passed ByRef down the chain, so if the called converter replaces the list,
        ''' this method's caller receives the new one. The Integer result is the converter's.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is also ByRef, so a replacement object made by the converter reaches the caller's
        ''' variable as well as coming back as the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(source, dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.Convert(source)
        End Function
    End Class
End Namespace
