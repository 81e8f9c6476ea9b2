' Converts V23 track-based user authentication data (track collections, single tracks, track
' settings, type counters and size counters) into the V55 object model in two stages. Each method
' first runs the matching V23-to-V30 track converter to get a V30 intermediate. It then hands that
' intermediate to the V30-to-V55 track converter of the same shape and returns that result. The
' intermediate lives only for one call, and the class keeps no state. The V55 output therefore
' follows whatever the V30-to-V55 step produces from the V30 form.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V23toV55.UserAuth
    ''' <summary>
    ''' ユーザー認証設定 トラックデータをコレクションに変換するクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' トラックデータのコレクションを作成する
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>登録情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' The whole source list is converted to V30 first; the V55 collection is then built
            ' from that intermediate, not from the V23 list directly.
            Dim v30Collection As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.CreateCollection(v30Collection)
        End Function

        ''' <summary>
        ''' 指定された範囲のオブジェクトを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="destList">変換先のコレクション</param>
        ''' <param name="intStartIndex">移動開始位置</param>        
        ''' <returns>移動数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The entire source list is converted on every call, even when only the part from
            ' intStartIndex on is moved. Calling this repeatedly over one list repeats the full
            ' V23-to-V30 conversion each time.
            Dim v30Collection As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' intStartIndex is applied by the second stage to the V30 intermediate. destList is
            ' passed on ByRef, so if that stage replaces the collection, the caller's variable
            ' receives the new one. The returned count is that stage's count.
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.MoveCollection(v30Collection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' トラックデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            ' Nothing is passed as the V30 target, so only the returned intermediate is used and
            ' no caller object is touched in this first stage.
            Dim v30Object As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' dest is ByVal here, so the caller's variable is not reassigned even if the inner
            ' call replaces it; callers must use the returned object.
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.ConvertItem(v30Object, dest)

        End Function

        ''' <summary>
        ''' トラック認証設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Parameter.CTrackSetting) As Parameter.CTrackSetting
            Dim v30Object As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            ' dest is passed on ByRef, so a replacement made by the V30-to-V55 step reaches the
            ' caller, unlike in ConvertItem.
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.ConvertTrackSetting(v30Object, dest)

        End Function


        ''' <summary>
        ''' ユーザータイプカウンターをコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter
            ' This takes the same two-stage path as ConvertTrackSetting: the V23 counter becomes a
            ' V30 intermediate with Nothing as target, then goes into the caller's ByRef dest.
            Dim v30Object As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.ConvertTypeCounter(v30Object, dest)

        End Function


        ''' <summary>
        ''' ユーザーサイズカウンターをコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter
            ' The size counter follows the type counter path, using the size counter converters of
            ' the track class.
            Dim v30Object As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.ConvertSizeCounter(v30Object, dest)
        End Function
    End Class

End Namespace
