Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v2
Namespace V70toV23.UserAuth
''' <summary>
''' Track
''' </summary>
''' <remarks></remarks>
Public Class CTrack


    ''' <summary>
    ''' Convert TrackInfo List
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
        ' Two hops: V7.0 to V3.0, then V3.0 to V2.3. The inner call runs first because the V3.0 to
        ' V2.3 converter accepts only V3.0 objects.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' Convert TrackInfo List
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <param name="destList">destination list</param>
    ''' <param name="intStartIndex">The index that want to start moving.</param>
    ''' <returns>number of moved item</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CTrackInfoCollection, _
                                         ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer) As Integer

        ' The whole source list is converted to V3.0 before anything moves. intStartIndex goes
        ' only to the final hop, so it indexes that intermediate list.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CTrack.CreateCollection(sourceList), _
                        destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert TrackInfo item
    ''' </summary>
    ''' <param name="source">Source track info</param>
    ''' <param name="dest">Destination track info</param>
    ''' <returns>Destination track info</returns>
    ''' <remarks></remarks>
    Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CTrackInfo, _
                                ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
        ' The first hop gets Nothing as its destination. Only the caller's dest reaches the final
        ' hop, and that hop decides what is returned.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Convert TrackSetting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        ' Same two-hop chain as ConvertItem. The intermediate V3.0 setting is not kept.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
                                                            dest)
    End Function

    ''' <summary>
    ''' Convert TypeCounter
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' Nothing is passed to the V3.0 hop, so the intermediate counter is discarded. dest
        ' reaches only the last hop.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
                                                           dest)
    End Function

    ''' <summary>
    ''' Convert SizeCounter
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Same two-hop pattern. Keep the hop order, since each converter accepts only the version
        ' the previous one produced.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function

End Class
End Namespace
