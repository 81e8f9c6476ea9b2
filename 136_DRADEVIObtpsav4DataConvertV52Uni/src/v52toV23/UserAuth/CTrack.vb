' Converts tracking records, their collections, track settings and type and size counters from V52
' to V23 by chaining V52-to-V30 and V30-to-V23 converters. Every method builds its V30
' intermediate with the V30 destination left as Nothing. The caller's V23 destination, when there
' is one, goes only to the second step.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace v52toV23.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' There is no V52-to-V30 move; the whole source list is first turned into a new V30
    ''' collection. Only after that are items moved into destList, starting at intStartIndex. The
    ''' Integer returned is whatever the V30-to-V23 MoveCollection returns.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other item methods, dest is ByVal here. If the second step replaces the object it
    ''' was given, the caller sees the new object only through the return value, not through its own
    ''' variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' Track settings follow the ByRef pattern, so any destination the second step assigns also
    ''' reaches the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Type counters and size counters are converted separately, each through its own pair of
    ''' V52-to-V30 and V30-to-V23 methods.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function
End Class
End Namespace
