' Converts V53 user-tracking data to the V2 model: track-info collections, single track entries,
' the track setting, and its type and size counters. Every method runs the V53-to-V30, V30-to-V23
' and V23-to-V20 converters in order, feeding each stage the previous stage's result. Only the
' last stage sees the caller's destination. The class holds no fields, so call order does not
' matter. The unqualified CTrackInfoCollection and CTrackInfo parameters resolve to the V53 types
' through the namespace import.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V2UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V2UserAuthParameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports V2Common = DRADEVIO.bt.psa.v2.DataObject.Device.Common

Imports V53UserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V30UserAuthParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports V23UserAuthParameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Imports V53ConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV30.UserAuth
Imports V30ConvertV23 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth
Imports V23ConvertV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth

Namespace V53toV20.UserAuth
Public Class CTrack
    '------------------------------------------------------------------------------------------
    ' CTrack
    '------------------------------------------------------------------------------------------

    ' CTrackInfoCollection： CreateCollection
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As V2UserAuth.CTrackInfoCollection

        ' For whole-list conversion, the V53 list becomes a V30 list and then a V23 list, and the
        ' last stage builds the V2 collection from that.
        Dim s5 As V23UserAuth.CTrackInfoCollection = V30ConvertV23.CTrack.CreateCollection(V53ConvertV30.CTrack.CreateCollection(sourceList))

        Return V23ConvertV20.CTrack.CreateCollection(s5)

    End Function

    ' CTrackInfoCollection： MoveCollection
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                          ByRef destList As V2UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer _
                                          ) As Integer

        ' The first two stages use CreateCollection rather than a move. Only the final V23-to-V20
        ' step places entries into destList starting at intStartIndex, and the integer it returns
        ' is passed back unchanged.
        Dim s5 As V23UserAuth.CTrackInfoCollection = V30ConvertV23.CTrack.CreateCollection(V53ConvertV30.CTrack.CreateCollection(sourceList))

        Return V23ConvertV20.CTrack.MoveCollection(s5, destList, intStartIndex)

    End Function

    ' CTrackInfo
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, _
                                       ByVal dest As V2UserAuth.CTrackInfo _
                                       ) As V2UserAuth.CTrackInfo

        ' Because dest is ByVal here, nothing the final stage assigns to the parameter reaches the
        ' caller's variable, so the return value is the result to use.
        Dim s4 As V23UserAuth.CTrackInfo = V30ConvertV23.CTrack.ConvertItem(V53ConvertV30.CTrack.ConvertItem(source, Nothing), Nothing)

        Return V23ConvertV20.CTrack.ConvertItem(s4, dest)

    End Function

    ' CTrackSetting
    Public Shared Function ConvertTrackSetting(ByVal source As V53UserAuthParameter.CTrackSetting, _
                                               ByRef dest As V2UserAuthParameter.CTrackSetting _
                                               ) As V2UserAuthParameter.CTrackSetting

        Dim s4 As V53UserAuthParameter.CTrackSetting = source
        ' Intermediate stages receive Nothing as their destination. The caller's ByRef dest goes
        ' untouched to the final stage, including when it is Nothing.
        Dim s5 As V30UserAuthParameter.CTrackSetting = V53ConvertV30.CTrack.ConvertTrackSetting(s4, Nothing)
        Dim s6 As V23UserAuthParameter.CTrackSetting = V30ConvertV23.CTrack.ConvertTrackSetting(s5, Nothing)

        Return V23ConvertV20.CTrack.ConvertTrackSetting(s6, dest)

    End Function

    ' CTypeCounter
    Public Shared Function ConvertTypeCounter(ByVal source As V53UserAuthParameter.CTypeCounter, _
                                              ByRef dest As V2UserAuthParameter.CTypeCounter _
                                              ) As V2UserAuthParameter.CTypeCounter

        Dim s4 As V53UserAuthParameter.CTypeCounter = source
        ' Counter conversions follow the same chain as ConvertTrackSetting and use the CTrack
        ' converters at each stage, not the CUser converters that accept the same parameter types.
        Dim s5 As V30UserAuthParameter.CTypeCounter = V53ConvertV30.CTrack.ConvertTypeCounter(s4, Nothing)
        Dim s6 As V23UserAuthParameter.CTypeCounter = V30ConvertV23.CTrack.ConvertTypeCounter(s5, Nothing)

        Return V23ConvertV20.CTrack.ConvertTypeCounter(s6, dest)

    End Function

    ' CSizeCounter
    Public Shared Function ConvertSizeCounter(ByVal source As V53UserAuthParameter.CSizeCounter, _
                                              ByRef dest As V2UserAuthParameter.CSizeCounter _
                                              ) As V2UserAuthParameter.CSizeCounter

        Dim s4 As V53UserAuthParameter.CSizeCounter = source
        Dim s5 As V30UserAuthParameter.CSizeCounter = V53ConvertV30.CTrack.ConvertSizeCounter(s4, Nothing)
        Dim s6 As V23UserAuthParameter.CSizeCounter = V30ConvertV23.CTrack.ConvertSizeCounter(s5, Nothing)

        Return V23ConvertV20.CTrack.ConvertSizeCounter(s6, dest)

    End Function

End Class
End Namespace
