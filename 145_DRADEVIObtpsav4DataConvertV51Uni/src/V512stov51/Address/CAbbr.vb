' Turns a 5.12s CAbbrCollection into a 5.1 CAbbrCollection in one nested call; the 5.0 collection
' made in between is passed straight on and is never kept or returned.
Namespace V512stov51.Address
    ''' <summary>
    ''' Goes from 5.12s to 5.1 through 5.0: DataConvertV50's V512stoV50, then V50tov51.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection
            Return V50tov51.Address.CAbbr.CreateCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.Address.CAbbr.CreateCollection(sourceList))
        End Function

    End Class
End Namespace
