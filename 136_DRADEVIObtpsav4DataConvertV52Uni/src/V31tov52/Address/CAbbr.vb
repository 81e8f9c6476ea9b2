' Only CreateCollection is offered. The intermediate collection built by the first step goes
' straight into the second step and is never kept.
Namespace V31tov52.Address
    ''' <summary>
    ''' Abbreviations go from 3.1 to 5.2 through 5.0: DataConvertV50's V31toV50, then V50tov52.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' An exception from either step reaches the caller.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection
            Return V50tov52.Address.CAbbr.CreateCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV50.Address.CAbbr.CreateCollection(sourceList))
        End Function

    End Class
End Namespace
