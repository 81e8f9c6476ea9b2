' Converts track information, track settings and track counters from V3.1 to V2.0 by nesting
' existing one-step converters: V3.1→V3.0, then V3.0→V2.3, then V2.3→V2.0. Every method has the
' same shape. The intermediate results exist only as arguments, and the caller's destination
' reaches only the final V2.0 step.
Namespace V31toV20.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' The first two stages build intermediate collections with CreateCollection. Only the
        ''' V2.3→V2.0 stage is a move: destList and intStartIndex pass straight to it, and its
        ''' Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike in the setting and counter methods. Any reassignment of dest
        ''' inside the last step cannot reach the caller's variable, so read the result from the
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' The intermediate steps are given Nothing as their destination, and dest is handed only
        ''' to the final V2.3→V2.0 step. The two counter methods below follow the same rule.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Same chain as ConvertTypeCounter, applied to size counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
