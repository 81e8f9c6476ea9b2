' Upgrades track-info data from the V23 object model to the V53 one in two hops. Every public
' method first calls the matching V23toV30 converter to build an intermediate V30 object, then
' passes that object to the matching V30toV53 converter and returns its result unchanged.
' Collections, single track records and three parameter types (track setting, type counter, size
' counter) all follow this route. The class keeps no state between calls and does no mapping of
' its own, so any change in either hop's mapping shows up here without edits.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V23toV53.UserAuth
    ''' <summary>
    ''' Convert Track data from old version to latest (TrackInfo object and collection of them)
    ''' </summary>
    Public Class CTrack
        Public Shared Function _
        CreateCollection(ByVal sourceList As V23.CTrackInfoCollection) As CTrackInfoCollection

            ' The V30 collection is a throwaway intermediate, and it is built from the whole
            ' source list before the V53 stage sees any element.
            Dim oTmp As V30.CTrackInfoCollection
            oTmp = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return V30toV53.UserAuth.CTrack.CreateCollection(oTmp)
        End Function

        Public Shared Function _
        MoveCollection(ByVal sourceList As V23.CTrackInfoCollection, _
                               ByRef destList As CTrackInfoCollection, _
                               ByVal intStartIndex As Integer) As Integer

            Dim oTmp As V30.CTrackInfoCollection
            ' The first hop takes no destination or index and builds a complete new V30
            ' collection. Only the second hop works against destList, starting at intStartIndex.
            oTmp = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' The Integer result comes straight from the V30toV53 stage; this method adds no count
            ' or index arithmetic of its own.
            Return V30toV53.UserAuth.CTrack.MoveCollection(oTmp, destList, intStartIndex)

        End Function

        Public Shared Function _
        ConvertItem(ByVal source As V23.CTrackInfo, _
                           ByVal dest As CTrackInfo) As CTrackInfo

            Dim UserTmp As V30.CTrackInfo
            ' Nothing is passed as the first hop's destination, so the V30 record exists only as
            ' this call's return value. The caller's dest is used only by the second hop.
            UserTmp = V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return V30toV53.UserAuth.CTrack.ConvertItem(UserTmp, dest)
        End Function

        'function convert Track setting data
        Public Shared Function _
        ConvertTrackSetting(ByVal source As V23.Parameter.CTrackSetting, _
                                     ByRef dest As Parameter.CTrackSetting) As Parameter.CTrackSetting

            Dim sourceV23 As V23.Parameter.CTrackSetting = source
            Dim sourceDataTmp As V30.Parameter.CTrackSetting
            Dim DestDataTmp As V30.Parameter.CTrackSetting = Nothing

            ' DestDataTmp is a local holding Nothing and is passed only as the first hop's
            ' destination argument. The V30 value carried forward is that call's return value.
            sourceDataTmp = V23toV30.UserAuth.CTrack.ConvertTrackSetting(sourceV23, DestDataTmp)

            Return V30toV53.UserAuth.CTrack.ConvertTrackSetting(sourceDataTmp, dest)
        End Function

        'function convert Type counter data
        Public Shared Function _
        ConvertTypeCounter(ByVal source As V23.Parameter.CTypeCounter, _
                              ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter

            Dim sourceV23 As V23.Parameter.CTypeCounter = source
            Dim sourceDataTmp As V30.Parameter.CTypeCounter
            Dim DestDataTmp As V30.Parameter.CTypeCounter = Nothing

            ' Uses the same two-hop route as the track setting conversion; the caller's dest is
            ' reached only by the V30toV53 call.
            sourceDataTmp = V23toV30.UserAuth.CTrack.ConvertTypeCounter(sourceV23, DestDataTmp)

            Return V30toV53.UserAuth.CTrack.ConvertTypeCounter(sourceDataTmp, dest)
        End Function

        'function convert Size counter data
        Public Shared Function _
        ConvertSizeCounter(ByVal source As V23.Parameter.CSizeCounter, _
                    ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter

            Dim sourceV23 As V23.Parameter.CSizeCounter = source
            Dim sourceDataTmp As V30.Parameter.CSizeCounter
            Dim DestDataTmp As V30.Parameter.CSizeCounter = Nothing

            ' Size counters take the same route: the V30 value comes from the return of the first
            ' hop, and dest goes only to the second.
            sourceDataTmp = V23toV30.UserAuth.CTrack.ConvertSizeCounter(sourceV23, DestDataTmp)

            Return V30toV53.UserAuth.CTrack.ConvertSizeCounter(sourceDataTmp, dest)
        End Function
    End Class

End Namespace
