' Converts v2 track data into V53 objects by chaining V20toV23, V23toV30 and V30toV53 converters.
' This covers track info collections, single track info items, track settings, and type and size
' counters. Each method nests the calls so that the oldest stage runs first and its result feeds
' the next. The intermediate stages get Nothing as dest, and only the final V30toV53 call sees the
' caller's dest or destination list. Moving a collection works by building intermediate
' collections with CreateCollection and doing the move only at the last stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth

Namespace V20toV53.UserAuth
Public Class CTrack

#Region " Methods "

#Region " Public Shared Methods(Create, Move, Convert) "

    '---Create(1 collection)---
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        ' This makes three CreateCollection calls, so each version step builds its own collection
        ' from the previous one. The V53 collection from the last step is returned.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    '---Move(1 collection object)---
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                        ByRef destList As CTrackInfoCollection, _
                                        ByVal intStartIndex As Integer) As Integer

        ' The first two stages use CreateCollection rather than MoveCollection, so the source is
        ' first turned into intermediate V23 and V30 collections. Only the final stage moves items
        ' into destList starting at intStartIndex, and the Integer it returns is passed back
        ' unchanged.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                destList, _
                intStartIndex)
    End Function

    '---Convert(1 object)---
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As CTrackInfo) As CTrackInfo
        ' Here dest is ByVal, unlike the other converters in this class, so this method cannot
        ' reassign the caller's variable. Dest is handed straight to the V30toV53 ConvertItem,
        ' while the two earlier stages get Nothing.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), _
                Nothing), _
                dest)
    End Function

    '---Convert(1 object)---
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As CTrackSetting) As CTrackSetting
        ' This follows the same three-stage chain for a single track setting. Only the V30toV53
        ' step receives the caller's ByRef dest.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
                Nothing), _
                dest)
    End Function

    '---Convert(1 object)---
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As CTypeCounter) As CTypeCounter
        ' Type counters go through the same three stages, with Nothing as dest for the V20toV23
        ' and V23toV30 calls.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
                Nothing), _
                dest)
    End Function

    '---Convert(1 object)---
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As CSizeCounter) As CSizeCounter
        ' Size counters follow the identical pattern, and the V30toV53 result is returned as is.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), _
                Nothing), _
                dest)
    End Function

#End Region

#End Region

End Class
End Namespace
