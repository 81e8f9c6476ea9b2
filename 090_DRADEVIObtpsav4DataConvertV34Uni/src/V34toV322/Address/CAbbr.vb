Namespace V34toV322.Address
    ''' <summary>
    ''' V3.4 data reaches V3.2.2 through V4.0: this part's V34toV40 step, then the V40toV322 step of DataConvertV322.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CAbbr.Convert(sourceList))
        End Function
    End Class
End Namespace
