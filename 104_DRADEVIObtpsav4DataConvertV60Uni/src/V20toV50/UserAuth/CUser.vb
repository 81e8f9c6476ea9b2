' Converts user-authentication user data from the v2 model to the v5.0 model by nesting the
' V20toV23, V23toV30 and V30toV50 converters, with the innermost call reading the v2 input. The
' application option object brought in by this Imports line is passed only to the last stage.
' ConvertItem and ConvertAuthUserSetting add a step after the chain: they copy the v2
' IsEnableOther flag into six v5.0 function-limit flags. These two methods must therefore be kept
' in step whenever a flag is added. The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV50.UserAuth
''' <summary>
''' Every method is shared and stateless. oAppOption is the v2 plugin CAppOption and is forwarded
''' unchanged to the V30toV50 converter.
''' </summary>
Public Class CUser
#Region " public CreateCollection "
  ''' <summary>
  ''' 情報変換 コレクション用
  ''' </summary>
  ''' <param name="sourceList">変換元リスト</param>
  ''' <returns>変換後リスト</returns>
  ''' <remarks>ver2->ver3変換</remarks>
  Public Shared Function CreateCollection( _
      ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
      ByVal oAppOption As CAppOption _
  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
    'ver2->ver3->ver4変換
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList) _
      ), _
      oAppOption _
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
      ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
      ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
      ByVal intStartIndex As Integer, _
      ByVal oAppOption As CAppOption _
  ) As Integer
    ' The inner stages rebuild the whole list first as a v2.3 collection, then as a v3.0
    ' collection. Only the final MoveCollection writes into destList from intStartIndex and
    ' receives oAppOption. This method itself adds no IsEnableOther mapping.
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList) _
      ), _
      destList, _
      intStartIndex, _
      oAppOption _
    )
  End Function
#End Region

#Region " public(userInfo)"
  ''' <summary>
  ''' コンバート
  ''' </summary>
  ''' <param name="source">変換元</param>
  ''' <returns>変換後</returns>
  ''' <remarks>ver2->ver4 変換</remarks>
  Public Shared Function ConvertItem( _
      ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
      ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
      ByVal oAppOption As CAppOption _
  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo

    '3.2.x 追加 //機能制限->機能利用
    'その他->スキャン to USB、モバイルプリント、Webブラウザ、USBシェア、認証機器
    '認証機器利用有無はＶ2の制限項目を引き継ぐ。
    'addressの手入力利用可不可はV2の制限項目を引き継ぎ、スキャン to 宛先作成可不可を付与する
    Dim temp = DataConvertV60.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), _
        Nothing _
      ), _
      dest, _
      oAppOption _
    )

    '3.2.x 追加//その他->スキャン to USB、モバイルプリント、Webブラウザ、USBシェア、認証機器
    '認証機器利用有無はＶ2の制限項目を引き継ぐ。
    'addressの手入力利用可不可はV2の制限項目を引き継ぎ、スキャン to 宛先作成可不可を付与する
    temp.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther

    ' These assignments run after the whole chain, so they overwrite whatever the V30toV50 stage
    ' set for the same flags. The value is read from the original v2 source because the
    ' intermediate objects are not kept. Example: IsEnableOther = False gives False for all six
    ' flags, whatever oAppOption holds.
    temp.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther

    temp.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
    temp.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
    temp.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
    temp.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
    ' temp is the object returned by the V30toV50 stage, so if that stage fills and returns dest,
    ' the caller's dest carries the overrides too. A Nothing source or source.AuthUserSetting
    ' raises NullReferenceException in the overrides above.
    Return temp
  End Function
#End Region


#Region " public(AuthUserSetting)"


  ''' <summary>
  ''' Performs the same conversion as ConvertItem, but for the AuthUserSetting part alone. The chain
  ''' runs first, then the v2 IsEnableOther flag is copied onto temp.FunctionLimit instead of
  ''' temp.AuthUserSetting.FunctionLimit. A flag added to one of the two methods needs adding to the
  ''' other, so that whole-user and setting-only conversions give equal results.
  ''' </summary>
  Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                        ByVal oAppOption As CAppOption _
                                      ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

    '3.2.x 追加 //機能制限->機能利用
    'その他->スキャン to USB、モバイルプリント、Webブラウザ、USBシェア、認証機器
    '認証機器利用有無はＶ2の制限項目を引き継ぐ。
    'addressの手入力利用可不可はV2の制限項目を引き継ぎ、スキャン to 宛先作成可不可を付与する
    Dim temp = DataConvertV60.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
        Nothing _
      ), _
      dest, _
      oAppOption _
    )

    '3.2.x 追加//その他->スキャン to USB、モバイルプリント、Webブラウザ、USBシェア、認証機器
    '認証機器利用有無はＶ2の制限項目を引き継ぐ。
    'addressの手入力利用可不可はV2の制限項目を引き継ぎ、スキャン to 宛先作成可不可を付与する
    temp.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther

    ' This runs after the chain for the same reason as in ConvertItem: no later stage can replace
    ' a value set here.
    temp.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther

    temp.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
    temp.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
    temp.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
    ' Auth device use also follows IsEnableOther, so with IsEnableOther = True all six flags end
    ' True.
    temp.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
    Return temp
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
    ' Type counters take the plain three-stage chain, with no oAppOption and no post-processing.
    ' dest reaches only the V30toV50 stage.
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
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
  ''' <remarks></remarks>
  Public Shared Function ConvertSizeCounter( _
      ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
    ' Size counters are handled exactly like type counters, with dest passed only to the final
    ' stage.
    Return DataConvertV60.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
        Nothing _
      ), _
      dest _
    )
  End Function
#End Region
End Class
End Namespace
