' Converts track records, track settings and type and size counters from the V20 model to V30 by
' chaining two converters. Each method first hands the source to the V20→V23 converter of the same
' name, then passes that V23 object to the matching V23→V30 converter. No state is kept between
' calls. The V23 intermediate is always built with a Nothing destination, and only the final stage
' sees the caller's destination.
Namespace V20toV30.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The V20 list is not moved directly. A new V23 collection is first built with
    ''' CreateCollection, and the V23→V30 MoveCollection then places its items into destList from
    ''' intStartIndex. Its Integer result is passed back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the sibling methods, dest is ByVal here, so the callee cannot replace the caller's
    ''' variable and the returned object must be used. The CType gives the Nothing argument the V23
    ''' CTrackInfo type, which fixes how the intermediate call binds.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.CTrackInfo)), dest)
    End Function

    ''' <summary>
    ''' Track settings take the same two hops, with Nothing as the V23 destination.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Counters follow the same path, and dest reaches only the V23→V30 call.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function
End Class
End Namespace
