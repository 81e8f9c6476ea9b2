' Converts V55 tracking data (track info collections, track settings, and type and size counters)
' to V23 through two stages, V55→V30 and then V30→V23. Every method passes Nothing as the first
' stage's destination. The caller's dest or destList goes only to the second stage.
Imports V55UserAuth = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports ConvV55toV30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.UserAuth
Imports ConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V55toV23.UserAuth

  Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As V55UserAuth.CTrackInfoCollection) As V23UserAuth.CTrackInfoCollection
      Return ConvV30toV23.CTrack.CreateCollection(ConvV55toV30.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The first stage builds a complete intermediate collection from sourceList. Only the V30→V23
    ''' MoveCollection writes into destList, starting at intStartIndex, and its Integer result is
    ''' returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V55UserAuth.CTrackInfoCollection, _
                                          ByRef destList As V23UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
      Return ConvV30toV23.CTrack.MoveCollection(ConvV55toV30.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other single-item methods, dest is ByVal here. If the second stage replaces it,
    ''' the caller sees the new object only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V55UserAuth.CTrackInfo, ByVal dest As V23UserAuth.CTrackInfo) As V23UserAuth.CTrackInfo
      Return ConvV30toV23.CTrack.ConvertItem(ConvV55toV30.CTrack.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As V55UserAuth.Parameter.CTrackSetting, ByRef dest As V23UserAuth.Parameter.CTrackSetting) As V23UserAuth.Parameter.CTrackSetting
      Return ConvV30toV23.CTrack.ConvertTrackSetting(ConvV55toV30.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As V55UserAuth.Parameter.CTypeCounter, ByRef dest As V23UserAuth.Parameter.CTypeCounter) As V23UserAuth.Parameter.CTypeCounter
      Return ConvV30toV23.CTrack.ConvertTypeCounter(ConvV55toV30.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As V55UserAuth.Parameter.CSizeCounter, ByRef dest As V23UserAuth.Parameter.CSizeCounter) As V23UserAuth.Parameter.CSizeCounter
      Return ConvV30toV23.CTrack.ConvertSizeCounter(ConvV55toV30.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function

  End Class

End Namespace
