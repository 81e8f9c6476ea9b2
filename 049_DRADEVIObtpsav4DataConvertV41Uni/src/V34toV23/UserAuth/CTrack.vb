' Converts v3.4 track data to the v2.3 form: collections, single entries, the track setting and
' the type and size counters. Each value goes through the v3.4-to-v3.0 converter and then the
' v3.0-to-v2.3 converter. Every method is a shared two-step relay with no state, so how each field
' is mapped is decided in those two stages.
Namespace V34toV23.UserAuth
    Public Class CTrack
        '（履歴）

        Public Shared Function CreateCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection _
        ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The v3.0 collection from the first stage exists only between the two calls. The
            ' caller gets whatever collection the v3.0-to-v2.3 stage returns.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection _
        , ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
        , ByVal intStartIndex As Integer) As Integer
            ' The first stage is CreateCollection, not MoveCollection, so the whole sourceList
            ' becomes a fresh v3.0 collection before anything reaches destList. destList and
            ' intStartIndex are then passed unchanged to the v3.0-to-v2.3 MoveCollection, and its
            ' integer result is returned as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem _
                    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo, _
                    ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            ' Here dest is ByVal, while the setting and counter converters take it ByRef. This
            ' call never replaces the caller's variable, so the converted entry must be read from
            ' the return value.
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                UnityToUnity.V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting _
                    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                    ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' The v3.0 stage gets Nothing as its destination, so only the final stage sees the
            ' caller's dest.
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                UnityToUnity.V34toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
        ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' Same two-stage relay as the track setting, with Nothing as the intermediate
            ' destination.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
        ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same path: v3.4 to v3.0 with no destination, then v3.0 to
            ' v2.3 into dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
