' CreateCollection is the only member. The intermediate collection made by the first step feeds
' the second directly and is discarded afterwards.
Namespace V32tov52.Address
    ''' <summary>
    ''' Abbreviations go from 3.2 to 5.2 through 5.0: DataConvertV50's V32toV50, then V50tov52.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Any exception from either step reaches the caller.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection
            Return V50tov52.Address.CAbbr.CreateCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V32toV50.Address.CAbbr.CreateCollection(sourceList))
        End Function

    End Class
End Namespace
