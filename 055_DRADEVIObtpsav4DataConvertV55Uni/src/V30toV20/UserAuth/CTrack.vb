' Converts V30 track authentication data (track collections, single tracks, track settings, and
' type and size counters) down to V20. Each method calls the V30-to-V23 track converter of this
' assembly first, then the V23-to-V20 track converter of the V2 library, and returns the latter's
' result. The V23 object or collection in between is local to the call and never exposed. This
' runs in the opposite direction to the V23-to-V55 track class, which climbs through V30 instead.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' ユーザー認証設定用変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' コレクションを新規作成する
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <returns>コピーしたコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' The V20 collection is built from the V23 intermediate, never from the V30 list
            ' itself.
            Dim v23Collection As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v23Collection)
        End Function

        ''' <summary>
        ''' コレクションを移動する
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <param name="destList">コピー先リスト</param>
        ''' <param name="intStartIndex">コピー元開始位置</param>
        ''' <returns>コピーされた数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection _
                                      , ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                      , ByVal intStartIndex As Integer) As Integer
            ' All of sourceList is converted up front, and the start index is applied only
            ' afterwards. Repeated calls over a large list therefore repeat the full V30-to-V23
            ' pass.
            Dim v23Collection As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            ' intStartIndex counts positions in the V23 intermediate. destList travels ByRef into
            ' the V2 library move, and the returned number is that move's count.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v23Collection, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' コピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' The track is converted to V23 with no target object, so source alone determines the
            ' intermediate.
            Dim v23Object As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' dest is ByVal, so a reassignment inside the V2 converter does not reach the caller;
            ' use the return value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v23Object, dest)
        End Function

        ''' <summary>
        ''' トラック認証設定をコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting _
                                           , ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings follow the two-step route. The ByRef dest lets the V2 converter hand
            ' back a new instance through the caller's variable.
            Dim v23Object As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23Object, dest)
        End Function

        ''' <summary>
        ''' タイプカウンターカウンター設定をコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                                           , ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter goes from V30 to V23 to V20, with the caller's dest used only in
            ' the last step.
            Dim v23Object As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23Object, dest)
        End Function

        ''' <summary>
        ''' ユーザーサイズカウンター設定をコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                                           , ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter follows the type counter path, using the size counter converters.
            Dim v23Object As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23Object, dest)
        End Function

    End Class
End Namespace
