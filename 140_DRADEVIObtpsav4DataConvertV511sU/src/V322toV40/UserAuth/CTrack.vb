' Converts V322 usage-tracking records to V40: whole collections, single records, and a record's
' track setting, type counter and size counter. Every method forwards to the same-named method in
' the UnityToUnity V322toV40 UserAuth CTrack class and returns its result. Nothing is cached
' between calls, so the part converters can be used alone or after CreateCollection or
' MoveCollection. Unlike the other methods, ConvertItem takes dest by value.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V322toV40.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As V322.Device.UserAuth.CTrackInfoCollection) As V40.Device.UserAuth.CTrackInfoCollection
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' destList is ByRef, so the caller's variable can end up holding a collection assigned by
        ''' the delegated call. The integer result and the meaning of intStartIndex come straight
        ''' from that call.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V322.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As V40.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex))
        End Function

        ''' <summary>
        ''' dest is ByVal here, so the delegated call can change the object's contents but cannot
        ''' replace the caller's variable. Callers must take the returned object if a new one may be
        ''' built.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V322.Device.UserAuth.CTrackInfo, ByVal dest As V40.Device.UserAuth.CTrackInfo) As V40.Device.UserAuth.CTrackInfo
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertItem(source, dest))
        End Function

        ''' <summary>
        ''' Converts only the track-setting parameter. dest is ByRef, and the converted object is
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V322.Device.UserAuth.Parameter.CTrackSetting, _
                                             ByRef dest As V40.Device.UserAuth.Parameter.CTrackSetting) As V40.Device.UserAuth.Parameter.CTrackSetting
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertTrackSetting(source, dest))
        End Function

        ''' <summary>
        ''' Converts the per-type counter. dest may be replaced through ByRef, and the returned
        ''' object is the one to keep.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V322.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V40.Device.UserAuth.Parameter.CTypeCounter) As V40.Device.UserAuth.Parameter.CTypeCounter
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertTypeCounter(source, dest))
        End Function

        ''' <summary>
        ''' Converts the size counter in the same way as the type counter: ByRef dest, and the
        ''' result is returned.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V322.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V40.Device.UserAuth.Parameter.CSizeCounter) As V40.Device.UserAuth.Parameter.CSizeCounter
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertSizeCounter(source, dest))
        End Function


    End Class

End Namespace
