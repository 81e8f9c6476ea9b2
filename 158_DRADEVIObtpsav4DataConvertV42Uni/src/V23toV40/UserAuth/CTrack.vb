' Converts track information collections, single track entries, track settings and type and size
' counters from 2.3 to 4.0. Each method passes the data through the 3.0 model: the V23toV30
' converter runs first, and its result goes to the matching V30toV40 converter. The class holds no
' state and adds no field rules, so how empty or invalid input is handled depends entirely on the
' two chained converters. A collection is always converted into a complete 3.0 collection before
' any 4.0 work starts.
Namespace V23toV40.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
                                            As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        Dim result As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        ' There is no error handling here, so if the first stage throws, the call stops before any
        ' 4.0 collection is produced.
        Dim v30List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(v30List)
        Return result
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim result As Integer
        ' Even when moving into an existing list, the source is first converted into a complete
        ' 3.0 collection with CreateCollection. Only the second stage writes into destList,
        ' starting at intStartIndex, and its integer result is returned unchanged.
        Dim v30List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(v30List, destList, intStartIndex)
        Return result
    End Function

    ''' <summary>
    ''' Unlike the other item methods, dest is taken ByVal here, so even if the inner converter
    ''' replaces the object, the caller's own variable keeps its old reference; callers should read
    ''' the return value instead.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v4.DataObjectV40.Device.UserAuth.CTrackInfo) _
                                       As v4.DataObjectV40.Device.UserAuth.CTrackInfo
        Dim result As v4.DataObjectV40.Device.UserAuth.CTrackInfo
        ' Nothing is passed in place of a 3.0 destination, so the first stage runs without an
        ' existing object.
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(v30Item, dest)
        Return result
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) _
                                               As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
        Dim src As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
        Dim result As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ' As with the counters below, the 3.0 destination starts as Nothing, and the caller's dest
        ' is forwarded only to the final stage.
        Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(v30Item, dest)
        Return result
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                                              As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        Dim src As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
        Dim result As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(v30Item, dest)
        Return result
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                                              As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        Dim src As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
        Dim result As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(v30Item, dest)
        Return result
    End Function

End Class
End Namespace
