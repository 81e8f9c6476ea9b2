' Converts a whole CTrackInfoCollection to 5.1 in one stateless call.
Namespace V31tov51.UserAuth
    ''' <summary>
    ''' Goes from 3.1 to 5.1 through 5.0: DataConvertV50's V31toV50, then V50tov51.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection
            ' The inner call runs first, and its 5.0 result feeds the outer step unchecked;
            ' exceptions from either step reach the caller.
            Return V50tov51.UserAuth.CTrack.CreateCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV50.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

    End Class
End Namespace
