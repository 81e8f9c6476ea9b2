' Converts per-user tracking (counter) data from V53 to V2 by chaining the V53-to-V30, V30-to-V23
' and V23-to-V20 CTrack converters. Collections, single entries and the tracking, type-counter and
' size-counter parameter objects each have their own wrapper, but all follow the same path. The
' innermost V53 stage runs first and its result feeds the next stage. Only the last stage receives
' the caller's destination or start index, so the intermediate V30 and V23 objects exist only
' within a single call.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

Namespace V53toV20.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' ユーザー情報(個別データグループ)設定[集計情報]Collection作成
        ''' </summary>
        ''' <param name="sourceList">変換元(V53)</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' Each stage converts the whole collection, and no start index is involved, unlike
            ' MoveCollection below.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(V53toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' ユーザー情報(個別データグループ)設定[集計情報]Collection作成
        ''' </summary>
        ''' <param name="sourceList">変換元(V53)</param>
        ''' <param name="destList">変換後(V2)</param>
        ''' <param name="intStartIndex">変換元コレクションのスタートインデックス</param>
        ''' <returns>変換元コレクションの最後まで変換した場合、-1、最大登録数分を変換した場合、再開インデックス</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The entire source is first converted to a V23 collection, and only then does the
            ' V23-to-V20 stage apply intStartIndex. The index therefore refers to positions in
            ' that converted collection. A caller resuming with the returned index makes this
            ' wrapper convert the full source again on each call.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(V53toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ユーザー情報(個別データグループ)設定[集計情報]設定
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V2)</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' Both intermediate stages receive Nothing as their destination. Because dest is
            ' ByVal, a replacement made by the final stage does not reach the caller's variable,
            ' so only the return value carries the result.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' 集計情報(個別データグループ)設定
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V2)</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim _source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting = source
            ' Starts as Nothing, so the V53-to-V30 stage is given no existing object.
            Dim _v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim _v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' This stage must run before the V30-to-V23 call below, which consumes _v30 as its
            ' source.
            _v30 = V53toV30.UserAuth.CTrack.ConvertTrackSetting(_source, _v30)
            _v23 = Nothing
            ' _v23 is Nothing when passed, so the V23 stage gets no existing object. Its result
            ' becomes the input of the final stage alongside the caller's dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30toV23.UserAuth.CTrack.ConvertTrackSetting(_v30, _v23), dest)
        End Function

        ''' <summary>
        '''  種類別(個別データグループ)設定
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V2)</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim _source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = source
            Dim _v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim _v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Follows the same three-stage pattern as ConvertTrackSetting, applied to per-type
            ' counters. This line performs the V53-to-V30 step with no destination supplied.
            _v30 = V53toV30.UserAuth.CTrack.ConvertTypeCounter(_source, _v30)
            _v23 = Nothing
            ' Only this final stage sees the caller's dest. The returned object is the converted
            ' V2 type counter.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30toV23.UserAuth.CTrack.ConvertTypeCounter(_v30, _v23), dest)
        End Function

        ''' <summary>
        '''  用紙サイズ(個別データグループ設定)
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V2)</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim _source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter = source
            Dim _v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim _v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Uses the same pattern for paper-size counters: the V30 intermediate is built from
            ' the source with Nothing as its destination.
            _v30 = V53toV30.UserAuth.CTrack.ConvertSizeCounter(_source, _v30)
            _v23 = Nothing
            ' The V23 intermediate is produced inline and handed straight to the V23-to-V20 stage
            ' along with dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30toV23.UserAuth.CTrack.ConvertSizeCounter(_v30, _v23), dest)
        End Function

    End Class
End Namespace
