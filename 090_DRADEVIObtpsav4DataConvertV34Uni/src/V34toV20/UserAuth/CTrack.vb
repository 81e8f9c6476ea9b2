' Converts V3.4 track data to V2.0. This covers the track info collection, single track items, and
' the track setting with its type and size counters. Every method sends the data through three
' converters in a fixed order, V3.4 to V3.0, then V3.0 to V2.3, then V2.3 to V2.0, and returns
' what the last one gives. Intermediate results live only in local variables, so the class keeps
' no shared state and its methods can be called in any order.
Option Strict On
Option Explicit On 

Namespace V34toV20.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) _
        As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The V3.4 to V3.0 call runs first, and its result is the input to the V3.0 to V2.3
            ' call. The returned V2.3 collection is then handed to the final step.
            v23 = V30toV23.UserAuth.CTrack.CreateCollection(V34toV30.UserAuth.CTrack.CreateCollection(sourceList))

            CreateCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v23)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) _
        As Integer
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The whole source is first turned into a new V2.3 collection by the same chain that
            ' CreateCollection uses. Only the last step differs: it moves those items into
            ' destList starting at intStartIndex.
            v23 = V30toV23.UserAuth.CTrack.CreateCollection(V34toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' The Integer result is whatever the V2.3 to V2.0 MoveCollection returns, passed back
            ' unchanged.
            MoveCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v23, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) _
        As v2.DataObject.Device.UserAuth.CTrackInfo
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CTrackInfo
            v23 = V30toV23.UserAuth.CTrack.ConvertItem(V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            ' dest is taken ByVal here. If the final step assigns a new object to its own
            ' destination, the caller's variable is not updated, so the caller should rely on the
            ' return value.
            ConvertItem = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v23, dest)
        End Function

#Region " Track管理データ設定(TypeCounter, SizeCounter)変換 "

        ''' <summary>
        ''' CTrackSetting⇒CTrackSetting変換
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
        As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' The intermediate steps get Nothing as their destination, so the caller's dest is
            ' used only in the last step, where it is passed on by reference.
            v23 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V34toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

            ConvertTrackSetting = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23, dest)
        End Function

        ''' <summary>
        ''' CTypeCounter⇒CTypeCounter変換
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
        As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            v23 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V34toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

            ConvertTypeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23, dest)
        End Function

        ''' <summary>
        ''' CSizeCounter⇒CSizeCounter変換
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
        As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            v23 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V34toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

            ConvertSizeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23, dest)
        End Function

#End Region

    End Class
End Namespace
