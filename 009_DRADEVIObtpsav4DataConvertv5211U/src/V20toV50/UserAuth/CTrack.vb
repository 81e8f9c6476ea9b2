' Converts authentication track data from the version 2 device model to the version 5.0 model. It
' does this by passing the data through three library converters in turn: version 2 to 2.3, then
' 2.3 to 3.0, then 3.0 to 5.0. The methods keep no state. Each one nests the three calls so that
' the output of one stage becomes the input of the next. The intermediate stages receive Nothing
' as their destination, and only the last stage sees the caller's destination or start index.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V2Device=DRADEVIO.bt.psa.v2.DataObject.Device
Imports V3Device=DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V4Device=DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports V2DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports V3DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V4DataConvertv5211 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity


Namespace V20toV50.UserAuth
  ''' <summary>
  ''' 認証機能 Track情報 クラス 
  ''' </summary>
  Public Class CTrack

    ''' <summary>
    ''' Track情報を生成
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    Public Shared Function CreateCollection(ByVal sourceList As V2Device.UserAuth.CTrackInfoCollection) _
     As V4Device.UserAuth.CTrackInfoCollection

      ' The innermost call runs first. The version 2 collection becomes a 2.3 collection, then a
      ' 3.0 collection, and the 5.0 stage builds the returned collection from that.
      Return V4DataConvertv5211.V30toV50.UserAuth.CTrack.CreateCollection(V3DataConvertV30.V23toV30.UserAuth.CTrack.CreateCollection(V2DataConvertV23.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' Track情報を生成、上限を超えた場合上限を設定
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <param name="destList">変換後オブジェクト</param>
    ''' <param name="intStartIndex">追加開始インデックス</param>
    ''' <returns>インデックス、失敗時 0 を返す</returns>
    Public Shared Function MoveCollection(ByVal sourceList As V2Device.UserAuth.CTrackInfoCollection, _
      ByRef destList As V4Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

      ' The first two stages go through CreateCollection rather than MoveCollection. Only the
      ' final stage writes into destList, starting at intStartIndex, and its returned index is
      ' passed back unchanged.
      Return V4DataConvertv5211.V30toV50.UserAuth.CTrack.MoveCollection(V3DataConvertV30.V23toV30.UserAuth.CTrack.CreateCollection(V2DataConvertV23.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Track情報を生成する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As V2Device.UserAuth.CTrackInfo, ByVal dest As V4Device.UserAuth.CTrackInfo) As V4Device.UserAuth.CTrackInfo

      ' dest is taken ByVal, so the caller's variable is never replaced here and the caller must
      ' use the returned object. Both intermediate ConvertItem calls get Nothing as their
      ' destination, so the caller's dest reaches only the 5.0 stage.
      Return V4DataConvertv5211.V30toV50.UserAuth.CTrack.ConvertItem(V3DataConvertV30.V23toV30.UserAuth.CTrack.ConvertItem(V2DataConvertV23.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' TRACK設定
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As V2Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V4Device.UserAuth.Parameter.CTrackSetting) As V4Device.UserAuth.Parameter.CTrackSetting

      ' dest is ByRef and is handed on to the 5.0 stage. The 2.3 and 3.0 stages get Nothing as
      ' their destination and see only the converted source.
      Return V4DataConvertv5211.V30toV50.UserAuth.CTrack.ConvertTrackSetting( _
                V3DataConvertV30.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                V2DataConvertV23.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function


    ''' <summary>
    ''' 種類別数字カウンタ（ModelNo.1）
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As V2Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V4Device.UserAuth.Parameter.CTypeCounter) As V4Device.UserAuth.Parameter.CTypeCounter

      ' This uses the same three-stage chain as ConvertTrackSetting, applied to the per-type
      ' counter. Only the final stage receives dest.
      Return V4DataConvertv5211.V30toV50.UserAuth.CTrack.ConvertTypeCounter( _
               V3DataConvertV30.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                V2DataConvertV23.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' サイズ別数字カウンタ（ModelNo.67）
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As V2Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V4Device.UserAuth.Parameter.CSizeCounter) As V4Device.UserAuth.Parameter.CSizeCounter

      ' This uses the same three-stage chain, applied to the per-size counter. Only the final
      ' stage receives dest, and the result is whatever that stage returns.
      Return V4DataConvertv5211.V30toV50.UserAuth.CTrack.ConvertSizeCounter( _
                V3DataConvertV30.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                V2DataConvertV23.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

  End Class
End Namespace
