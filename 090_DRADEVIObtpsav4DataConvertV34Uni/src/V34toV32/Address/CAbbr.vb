Namespace V34toV32.Address
    ''' <summary>
    ''' V3.4 data reaches V32 through V4.0: this part's V34toV40 step, then the V40toV32 step.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CAbbr.Convert(sourceList))
        End Function
    End Class
End Namespace
