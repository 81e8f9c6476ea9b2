Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV322.Address
    ''' <summary>
    ''' Address list of V4.2 to V322, the same way as CConvertDevice.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function Convert(ByVal sourceList As V42.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.Convert(V42toV40.Address.CAbbr.Convert(sourceList))
        End Function

    End Class
End Namespace
