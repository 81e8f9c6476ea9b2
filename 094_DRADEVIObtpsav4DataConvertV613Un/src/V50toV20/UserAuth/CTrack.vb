' Converts tracking data from V50 to V20 by passing each value through the V50-to-V30, V30-to-V23
' and V23-to-V20 converters in turn. Where a method takes a destination, the intermediate stages
' get Nothing and only the last stage sees the caller's object. The same holds for
' MoveCollection's destList and start index. No state is kept between calls, so the methods can be
' called in any order.
Namespace V50toV20.UserAuth

    Public Class CTrack

#Region "Common"

        Public Shared Function CreateCollection( _
             ByVal sourceList As V4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As V2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' Each stage builds its collection from the previous stage's result, and the
            ' V23-to-V20 result is returned as is.
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this does not build a new V20 collection at the end. The fully
        ''' converted V23 collection is handed with destList and intStartIndex to the V23-to-V20
        ''' MoveCollection, whose Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection( _
             ByVal sourceList As V4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As V2.DataObject.Device.UserAuth.CTrackInfoCollection, _
           ByVal intStartIndex As Integer) As Integer
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
            UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)), _
            destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As V2.DataObject.Device.UserAuth.CTrackInfo) As V2.DataObject.Device.UserAuth.CTrackInfo

            ' The V50-to-V30 and V30-to-V23 steps each receive Nothing as their destination, so
            ' dest is passed only to the final V23-to-V20 call.
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As V4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As V2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(
                UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(
                UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' This is the same three-stage chain as ConvertTrackSetting, applied to the type
            ' counter; ConvertSizeCounter below repeats it for the size counter.
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                 UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

#End Region

    End Class

End Namespace
