
' Each shared function passes its arguments unchanged to the DataConvertV30 UnityToUnity V30toV23
' Address CAbbr function of the same name and returns its result, so the v3.0 to v2.3 address
' abbreviation conversion itself happens there.
Namespace V30toV23.Address
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, so a collection the forwarded call assigns to it reaches the caller,
        ''' and the Integer result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByRef here too, so a replacement assigned by the target call reaches the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
