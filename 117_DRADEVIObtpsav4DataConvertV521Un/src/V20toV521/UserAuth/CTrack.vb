' Converts tracking data (track-info collections, single track entries, track settings, and type
' and size counters) from v2 to V521. Each method nests the v2.0-to-v2.3, v2.3-to-v3.0 and
' v3.0-to-V521 converters, so the data passes through both intermediate versions before it reaches
' the destination type. The intermediate steps are given Nothing as their destination, and only
' the final step sees the caller's destination.
Imports Src = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth

Namespace V20toV521.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Each step builds its collection from the previous step's result, and the caller supplies
        ''' no destination.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Src.CTrackInfoCollection) As Dst.CTrackInfoCollection
            Return V30toV521.UserAuth.CTrack.CreateCollection( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Builds the v3.0 collection with the two CreateCollection steps, then passes it with
        ''' destList and intStartIndex to the V521 MoveCollection and returns that call's integer
        ''' result.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Src.CTrackInfoCollection, _
                                              ByRef destList As Dst.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return V30toV521.UserAuth.CTrack.MoveCollection( _
                    V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                    destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is passed ByVal, unlike the other members, so this method cannot reassign the
        ''' caller's variable; only the final step receives it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Src.CTrackInfo, ByVal dest As Dst.CTrackInfo) As Dst.CTrackInfo
            Return V30toV521.UserAuth.CTrack.ConvertItem( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function


        Public Shared Function ConvertTrackSetting(ByVal source As Src.Parameter.CTrackSetting, ByRef dest As Dst.Parameter.CTrackSetting) As Dst.Parameter.CTrackSetting
            Return V30toV521.UserAuth.CTrack.ConvertTrackSetting( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Uses the same three-step chain as ConvertTrackSetting, applied to type counters.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Src.Parameter.CTypeCounter, ByRef dest As Dst.Parameter.CTypeCounter) As Dst.Parameter.CTypeCounter
            Return V30toV521.UserAuth.CTrack.ConvertTypeCounter( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Uses the same chain again, for size counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Src.Parameter.CSizeCounter, ByRef dest As Dst.Parameter.CSizeCounter) As Dst.Parameter.CSizeCounter
            Return V30toV521.UserAuth.CTrack.ConvertSizeCounter( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
