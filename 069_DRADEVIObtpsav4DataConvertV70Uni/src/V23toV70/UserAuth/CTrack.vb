' Converts user-authentication tracking data from the V23 object model to the V70 model, covering
' track records, their collections, track settings, type counters and size counters. Each method
' passes its V23 input through the V23toV30 converter with Nothing as the destination, then gives
' the V30 result to the matching V30toV70 converter and returns that result. Nothing is stored
' between calls, so the methods need no particular order. Caller-supplied destinations and the
' start index are seen only by the second converter.
Imports DRADEVIO.bt.psa
Namespace V23toV70.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' CreateCollection converts the whole source list before intStartIndex plays any part, so
        ''' the index cannot shorten the V23 conversion. The returned Integer is the V30toV70
        ''' MoveCollection's own result.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, unlike in the sibling converters, so the caller's variable cannot be
        ''' replaced here; use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV70.Device.UserAuth.CTrackInfo) As v4.DataObjectV70.Device.UserAuth.CTrackInfo
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
