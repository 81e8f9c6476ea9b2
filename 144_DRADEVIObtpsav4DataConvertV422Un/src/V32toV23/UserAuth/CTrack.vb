' Converts track data objects from the V32 data model down to V23 by chaining two converters. Each
' method runs the V32toV30 CTrack converter first, then feeds its V30 result into the matching
' V30toV23 CTrack method. The V30 objects exist only as intermediates inside one call, and nothing
' is kept between calls. Collections, single items and three parameter types (track setting, type
' counter and size counter) all follow this two-step path, so a change in either stage shows up
' here as it is.
Namespace V32toV23.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Returns a new V23 collection; the whole V30 intermediate collection is built before the
        ''' second stage sees any of it.
        ''' </summary>
        Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            tmp = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)

            CreateCollection = V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(tmp)

        End Function

        ''' <summary>
        ''' The intermediate is built with CreateCollection, so sourceList is only read here. How
        ''' destList and intStartIndex are used, and the Integer returned, all come from the
        ''' V30toV23 MoveCollection. Because destList is ByRef, a replacement made there reaches the
        ''' caller.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            tmp = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)

            MoveCollection = V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(tmp, destList, intStartIndex)

        End Function

        Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the first-stage destination, so the V32toV30 converter supplies
            ' the intermediate item.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            ' dest is ByVal here, so a replacement made by the second stage does not reach the
            ' caller's variable; the result is the return value.
            Return V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(tmp, dest)

        End Function

        Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' Unlike ConvertItem, dest is ByRef and is passed on to the second stage, so an object
            ' that stage assigns to dest reaches the caller.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            Return V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmp, dest)

        End Function

        Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Same path as ConvertTrackSetting: a fresh intermediate from the V32toV30 stage, then
            ' the caller's dest by reference into the V30toV23 stage.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            Return V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmp, dest)

        End Function

        Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Same two-stage path, with dest passed by reference through to the V30toV23 stage.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            Return V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmp, dest)

        End Function

    End Class

End Namespace
