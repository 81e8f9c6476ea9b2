' Track info records, their collections, and the track setting, type counter and size counter
' parameters are converted from the v2 model to v34. Every method sends its input through the
' same-named v2 to v23, v23 to v30 and v30 to v34 converters, passing each stage's output to the
' next. Collections are either built fresh by CreateCollection or written into an existing
' destination list from a start index by MoveCollection.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth

Namespace V20toV34.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
            CreateCollection = V30toV34.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The first two stages build intermediate collections. Only the v30 to v34 stage
            ' writes into destList, and its Integer result is passed back unchanged.
            MoveCollection = V30toV34.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Here dest is ByVal, unlike in the sibling methods, so a reassignment of dest inside the
        ''' last stage does not reach the caller. The returned object carries the result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV34.Device.UserAuth.CTrackInfo) As v4.DataObjectV34.Device.UserAuth.CTrackInfo
            ConvertItem = V30toV34.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            ' The first two stages receive Nothing as the destination, and the caller's dest goes
            ' only to the v30 to v34 stage.
            ConvertTrackSetting = V30toV34.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter parameter uses the same three-stage chain on its own, separate from
            ' ConvertItem.
            ConvertTypeCounter = V30toV34.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter follows the type counter pattern exactly, with dest forwarded ByRef
            ' only to the final stage.
            ConvertSizeCounter = V30toV34.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
