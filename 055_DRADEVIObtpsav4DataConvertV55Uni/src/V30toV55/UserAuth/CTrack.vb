' Converts V30 track authentication data to the V55 object model in a single step. Collection
' creation uses the V55 track collection constructor, which takes the V30 collection. Every other
' method forwards its arguments unchanged to the V30toV22 track converter of the V2 DataConvertV30
' library. The V23-to-V55 track class uses these methods as its second stage, so their output is
' what that class returns.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V30toV55.UserAuth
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
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' The V55 collection is built straight from the V30 list by its own constructor; no
            ' converter class is involved.
            Return New CTrackInfoCollection(sourceList)
        End Function

        ''' <summary>
        ''' 指定された範囲のオブジェクトを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="destList">変換先のコレクション</param>
        ''' <param name="intStartIndex">移動開始位置</param>        
        ''' <returns>移動数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' All arguments, including the ByRef destList and intStartIndex, are passed through
            ' untouched. The count and any reassigned collection therefore come from that
            ' converter.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' トラックデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            ' dest is ByVal here, so the caller sees the converted track only through the returned
            ' value.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' トラック認証設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Parameter.CTrackSetting) As Parameter.CTrackSetting
            ' dest is forwarded ByRef, letting the delegated converter supply a new settings
            ' object to the caller.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function


        ''' <summary>
        ''' ユーザータイプカウンターをコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter
            ' The type counter is passed through the same way as track settings, with dest ByRef.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function


        ''' <summary>
        ''' ユーザーサイズカウンターをコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter
            ' The size counter is passed through the same way, with dest ByRef.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
