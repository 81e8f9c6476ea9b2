Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV41.Address
    ''' <summary>
    ''' Address list of V4.2 to V41, the same way as CConvertDevice.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function Convert(ByVal sourceList As V42.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V53toV41.Address.CAbbr.Convert(V42toV53.Address.CAbbr.Convert(sourceList))
        End Function

    End Class
End Namespace
