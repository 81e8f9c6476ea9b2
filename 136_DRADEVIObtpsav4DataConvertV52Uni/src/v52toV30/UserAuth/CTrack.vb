' Converts track data from 5.2 to 3.0: whole collections, single entries, and the track setting,
' type counter and size counter parameters. Each method nests the v52toV50 call inside the
' V50toV30 call, so the 5.0 object exists only as a temporary between the two steps. The 5.0 step
' is always given Nothing as its destination, so the caller's dest reaches only the 3.0 step.
' CConvertDevice.DataDataToV30 calls CreateCollection only when the source track collection is not
' Nothing.
Namespace v52toV30.UserAuth
    ''' <summary>
    ''' Goes from 5.2 to 3.0 through 5.0: v52toV50, then V50toV30.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Only the source list goes in, and the 3.0 collection returned by the second step is
            ' returned unchanged.
            Return V50toV30.UserAuth.CTrack.CreateCollection(v52toV50.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' dest is taken ByVal, so if the 3.0 step replaces a Nothing dest, the caller sees the new
        ''' object only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo, ByVal dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Return V50toV30.UserAuth.CTrack.ConvertItem(v52toV50.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' dest is ByRef here, so an assignment the 3.0 step makes to it also reaches the caller's
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Return V50toV30.UserAuth.CTrack.ConvertTrackSetting(v52toV50.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Same two-step pattern as ConvertTrackSetting, applied to the type counter.
            Return V50toV30.UserAuth.CTrack.ConvertTypeCounter(v52toV50.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern for the size counter; the intermediate 5.0 counter is dropped once the
            ' 3.0 step returns.
            Return V50toV30.UserAuth.CTrack.ConvertSizeCounter(v52toV50.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
