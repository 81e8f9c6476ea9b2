Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV401.Address
    ''' <summary>
    ''' Address list of V4.2 to V401, the same way as CConvertDevice.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function Convert(ByVal sourceList As V42.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV401.Address.CAbbr.Convert(V42toV53.Address.CAbbr.Convert(sourceList))
        End Function

    End Class
End Namespace
