' Converts user-authentication track data from the v2 object model to the v5.0 model in
' DataObjectV50. It does so by nesting three existing converters: V20toV23, then V23toV30, then
' V30toV50. In every public method the innermost call reads the v2 input, and each outer stage
' consumes the previous stage's return value. Only the last stage sees the caller's destination or
' start index. The two inner stages always receive Nothing as destination, or build their own
' collection through CreateCollection. The class keeps no state, so its shared methods can be
' called in any order.
Namespace V20toV50.UserAuth
''' <summary>
''' Holds only shared functions and no fields, so nothing carries over from one conversion call to
''' the next.
''' </summary>
Public Class CTrack
  
#Region " public CreateCollection "
  ''' <summary>
  ''' 情報変換 コレクション用
  ''' </summary>
  ''' <param name="sourceList">変換元リスト</param>
  ''' <returns>変換後リスト</returns>
  ''' <remarks>ver2->ver3変換</remarks>
  Public Shared Function CreateCollection( _
      ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
    'ver2->ver3->ver4変換
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList) _
      ) _
    )
  End Function
#End Region

#Region " public MoveCollection "
  ''' <summary>
  ''' 情報変換 コレクション用
  ''' </summary>
  ''' <param name="sourceList">変換元リスト</param>
  ''' <param name="destList">変換先リスト</param>
  ''' <param name="intStartIndex">格納先の開始インデックス</param>
  ''' <returns>0:正常終了 -1:エラー発生</returns>
  ''' <remarks>ver2->ver3変換</remarks>
  Public Shared Function MoveCollection( _
      ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
      ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
      ByVal intStartIndex As Integer _
  ) As Integer
    ' The two inner stages use CreateCollection, not MoveCollection, so a complete intermediate
    ' v3.0 collection is built from sourceList before anything is written. Only the final V30toV50
    ' MoveCollection writes into destList starting at intStartIndex, and its status code is
    ' returned unchanged.
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList) _
      ), _
      destList, _
      intStartIndex _
    )
  End Function
#End Region

#Region " public(userInfo)"
  ''' <summary>
  ''' 情報変換
  ''' </summary>
  ''' <param name="source">変換元</param>
  ''' <returns>変換後</returns>
  ''' <remarks>ver2->ver3 変換</remarks>
  Public Shared Function ConvertItem( _
      ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
      ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo _
  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
    ' Nothing is passed as destination to the V20toV23 and V23toV30 stages, and the caller's dest
    ' reaches only V30toV50. Here dest is ByVal, unlike the setting and counter converters in this
    ' class, so a replacement object made by the final stage reaches the caller only through the
    ' return value.
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), _
        Nothing _
      ), _
      dest _
    )
  End Function
#End Region

#Region " public(TrackSetting)"
  ''' <summary>
  ''' 正常配色枚数動作変換
  ''' </summary>
  ''' <param name="source">変換元</param>
  ''' <returns>変換後</returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertTrackSetting( _
      ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting _
  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
    ' The track setting parameter takes the same three-stage chain. dest is ByRef and is passed
    ' straight to the V30toV50 stage, while the inner stages start from Nothing.
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
        Nothing _
      ), _
      dest _
    )
  End Function
#End Region

#Region " public(TypeCounter)"
  ''' <summary>
  ''' 正常配色枚数動作変換
  ''' </summary>
  ''' <param name="source">変換元</param>
  ''' <returns>変換後</returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertTypeCounter( _
      ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter _
  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
    ' The type counter follows the same chain. No field of the v2 source reaches the final stage
    ' except through the v3.0 object built by the inner stages.
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
        Nothing _
      ), _
      dest _
    )
  End Function
#End Region

#Region " public(SizeCounter)"
  ''' <summary>
  ''' サイズカウンタコンバート
  ''' </summary>
  ''' <param name="source">変換前データ</param>
  ''' <param name="dest">変換後データ</param>
  ''' <returns>変換後データ</returns>
  ''' <remarks>CTrack用 （出力色情報追加から）は無視</remarks>
  Public Shared Function ConvertSizeCounter( _
      ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
    ' Size counters are converted the same way. No Nothing check is made here, so a Nothing source
    ' is handed as is to the V20toV23 stage, and that stage decides what happens.
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), _
        Nothing _
      ), _
      dest _
    )
  End Function
#End Region

End Class
End Namespace
