' Converts user-tracking data from V23 to V421: track-info collections, single entries, the track
' setting, and its type and size counters. Every method goes through a V30 intermediate. The
' V23toV30 CTrack converter runs first, and its result feeds the matching V30toV421 CTrack method.
' No state is shared, so the methods can be called in any order, and all mapping rules, including
' handling of empty or Nothing input, belong to those two converters.
Namespace V23toV421.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
                        As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection
            ' The full V23 list becomes a V30 collection before the second stage starts, so both
            ' stages see every item.
            Dim v30Collection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.UserAuth.CTrack.CreateCollection(v30Collection)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Reuses the first stage of CreateCollection: the whole source is converted to V30 up
            ' front and only then moved into destList.
            Dim v30Collection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' destList and intStartIndex pass through untouched, and the Integer returned is the
            ' one produced by the V30-to-V421 mover.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.UserAuth.CTrack.MoveCollection(v30Collection, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo
            ' Passing Nothing as the V30 target makes the first stage supply the intermediate
            ' track entry.
            Dim v30Item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' dest is ByVal in this method, so if the converter replaces the object, the caller
            ' sees the replacement only through the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertItem(v30Item, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
            ' The track setting uses the same Nothing-target intermediate as the other parameter
            ' conversions in this class.
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' The V30 setting is fully built before the V421 converter runs, so a failure in the
            ' first stage leaves the caller's dest untouched.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v23TempSource, v30TempDest), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' The type counter follows the same two-stage order. These counters are V421 types,
            ' unlike the V41 counters produced by the V23toV41 CUser class.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v23TempSource, v30TempDest), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' The size counter uses the same two-stage order; dest is forwarded from the caller's
            ' ByRef argument, and the second stage's result is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v23TempSource, v30TempDest), dest)
        End Function


    End Class
End Namespace
