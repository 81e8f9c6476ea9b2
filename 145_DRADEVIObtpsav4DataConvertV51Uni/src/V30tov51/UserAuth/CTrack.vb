' Produces 5.1 track records, track collections and the track setting, type counter and size
' counter parameters from 3.0 data by chaining two converters. Each member first calls
' DataConvertV50's 3.0-to-5.0 conversion of the same name, then feeds its result to the V50tov51
' counterpart. Caller-supplied destinations and the start index go only to the 5.1 step. The 5.0
' step receives Nothing wherever it takes a destination, so the intermediate 5.0 objects never
' reach the caller.
Namespace V30tov51.UserAuth
    ''' <summary>
    ''' Goes from 3.0 to 5.1 through 5.0: DataConvertV50's V30toV50, then V50tov51.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection
            ' The 5.0 collection returned by the first step is passed directly to the 5.1
            ' CreateCollection.
            Return V50tov51.UserAuth.CTrack.CreateCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' sourceList is converted in full to a 5.0 collection first. destList and
            ' intStartIndex apply only to the 5.1 MoveCollection, whose Integer result is
            ' returned.
            Return V50tov51.UserAuth.CTrack.MoveCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, so the caller's variable is never rebound. The 5.0 step gets
            ' Nothing, and the caller's dest goes to the 5.1 step.
            Return V50tov51.UserAuth.CTrack.ConvertItem(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting
            ' The 5.0 track setting is created with Nothing as its destination, then converted
            ' again into the caller's ByRef dest.
            Return V50tov51.UserAuth.CTrack.ConvertTrackSetting(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            ' The counter passes through 5.0 first with Nothing as the destination, then goes to
            ' 5.1 with the caller's dest.
            Return V50tov51.UserAuth.CTrack.ConvertTypeCounter(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same two-step chain as type counters.
            Return V50tov51.UserAuth.CTrack.ConvertSizeCounter(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
