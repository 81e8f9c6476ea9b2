' Converts V322 user-authentication track data to V23: collections of track entries, single
' entries, and the track setting, type counter and size counter parameters. Every method goes
' through a V40 intermediate, first with a V322toV40 CTrack converter and then with the matching
' V40toV23 one from DataConvertV34 UnityToUnity. A field therefore reaches V23 only if both steps
' carry it. The methods share no state and can be called in any order.
Namespace V322toV23.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        Dim result As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        ' The whole source list becomes a V40 collection, which the V40toV23 step turns into the
        ' V23 collection returned to the caller.
        dest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.CreateCollection(sourceList)
        result = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.CreateCollection(dest)
        Return result
    End Function

    ''' <summary>
    ''' Fills an existing V23 list instead of creating one. destList and intStartIndex go untouched
    ''' to the second step, and its Int32 result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Int32) As Int32
        Dim listdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        Dim listresult As Int32
        ' The full source is first converted with CreateCollection, so intStartIndex applies only
        ' to the V23 destination and never to the source list.
        listdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.CreateCollection(sourceList)
        listresult = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.MoveCollection(listdest, destList, intStartIndex)
        Return listresult
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
        Dim getdest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        ' Nothing is passed as the V40 target, so the first step supplies its own intermediate.
        ' dest is ByVal here, so callers must use the returned object rather than expect their
        ' variable to be reassigned.
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertItem(source, Nothing)
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertItem(putsdest, dest)
        Return getdest
    End Function
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Dim src As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting = source
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' This is the same two-step chain as ConvertItem, but dest is ByRef, so if the V40toV23
        ' step replaces it, the caller's variable follows.
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertTrackSetting(src, putsdest)

        Dim getdest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertTrackSetting(putsdest, dest)

        Return getdest
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim src As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = source
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' Counter parameters go through the CTrack converters of each step. CUser has methods over
        ' the same parameter types that route through the CUser converters instead.
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertTypeCounter(src, putsdest)

        Dim getdest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertTypeCounter(putsdest, dest)

        Return getdest
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim src As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter = source
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' As with the type counter, the caller's dest is seen only by the second step, and the V40
        ' object is not kept after this call.
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertSizeCounter(src, putsdest)

        Dim getdest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertSizeCounter(putsdest, dest)

        Return getdest
    End Function
End Class
End Namespace
