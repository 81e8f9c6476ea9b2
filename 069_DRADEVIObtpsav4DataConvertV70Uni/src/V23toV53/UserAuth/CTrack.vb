' Converts user-authentication tracking data (track records, track settings, type counters and
' size counters) from the V23 object model to the V53 model in two hops. Every method first hands
' its V23 input to the matching V23toV30 converter and then passes that V30 result to the matching
' V30toV53 converter, returning what the second converter gives. The class keeps no state, so its
' methods can be called in any order. Destination objects and the start index go only to the
' second hop, and the first hop always receives Nothing as its destination.
Imports DRADEVIO.bt.psa
Namespace V23toV53.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The whole source list is converted to V30 with CreateCollection before intStartIndex is
        ''' used, so the start index never limits how much of the source gets converted. The Integer
        ''' returned comes unchanged from the V30toV53 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is ByVal, so a replacement object made inside
        ''' cannot reach the caller's variable; take the returned object instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo) As v4.DataObjectV53.Device.UserAuth.CTrackInfo
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
