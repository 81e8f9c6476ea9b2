' Converts authentication user data from the version 2 model to the version 5.0 model. It chains
' the library converters for 2 to 2.3, 2.3 to 3.0 and 3.0 to 5.0, and hands the application
' options only to the last stage. ConvertItem and ConvertAuthUserSetting add a step after the
' chain: they copy the version 2 IsEnableOther flag onto six version 5.0 function-limit flags,
' overwriting what the chain produced for them. The collection methods call the library's
' collection converters directly rather than this class's ConvertItem, so that extra step is not
' run by them here.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V3Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V4Device = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports V2DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports V3DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V4DataConvertv5211 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity

Namespace V20toV50.UserAuth
  ''' <summary>
  ''' 認証機能 User情報 クラス 
  ''' </summary>
  Public Class CUser

    ''' <summary>
    ''' コレクションを生成した後データ移植を行う
    ''' </summary>
    ''' <param name="sourceList">移植元コレクション</param>
    ''' <returns>作成後コレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As V2Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As V4Device.UserAuth.CUserInfoCollection

      ' oAppOption reaches only the 3.0-to-5.0 stage. The two earlier CreateCollection calls are
      ' made without it.
      Return V4DataConvertv5211.V30toV50.UserAuth.CUser.CreateCollection(V3DataConvertV30.V23toV30.UserAuth.CUser.CreateCollection(V2DataConvertV23.V20toV23.UserAuth.CUser.CreateCollection(sourceList)),oAppOption)

    End Function

    ''' <summary>
    ''' コレクションにデータ移送する
    ''' </summary>
    ''' <param name="sourceList">移送元コレクション</param>
    ''' <param name="destList">移送先コレクション</param>
    ''' <param name="intStartIndex">追加開始インデックス</param>
    ''' <returns>インデックス、失敗時 0 を返す</returns>
    Public Shared Function MoveCollection(ByVal sourceList As V2Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As V4Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer
      ' The intermediate stages rebuild whole collections with CreateCollection. The final stage
      ' writes into destList starting at intStartIndex, and its return value is passed back
      ' unchanged.
      Return V4DataConvertv5211.V30toV50.UserAuth.CUser.MoveCollection(V3DataConvertV30.V23toV30.UserAuth.CUser.CreateCollection(V2DataConvertV23.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
    End Function

    ''' <summary>
    ''' Userデータを移送する
    ''' </summary>
    ''' <param name="source">移送元オブジェクト</param>
    ''' <param name="dest">移送先オブジェクト</param>
    ''' <returns>移送データ</returns>
    Public Shared Function ConvertItem(ByVal source As V2Device.UserAuth.CUserInfo, _
                                        ByVal dest As V4Device.UserAuth.CUserInfo, _
                                        ByVal oAppOption As CAppOption) As V4Device.UserAuth.CUserInfo

      ' dest is ByVal, so the caller's variable is not replaced and the result comes back as obj.
      ' The 2.3 and 3.0 stages get Nothing as their destination.
      Dim obj As V4Device.UserAuth.CUserInfo = V4DataConvertv5211.V30toV50.UserAuth.CUser.ConvertItem(V3DataConvertV30.V23toV30.UserAuth.CUser.ConvertItem(V2DataConvertV23.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
      ' These six assignments must come after the chain because they overwrite what it set. Each
      ' one reads the original version 2 source, not an intermediate object. For example, if
      ' source has IsEnableOther set to False, all six flags end up False whatever the 5.0 stage
      ' produced.
      obj.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
      obj.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
      obj.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
      obj.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
      obj.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
      obj.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

      Return obj
    End Function

    ''' <summary>
    ''' 認証ユーザー設定
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V2Device.UserAuth.Parameter.CAuthUserSetting, _
                       ByRef dest As V4Device.UserAuth.Parameter.CAuthUserSetting, _
                       ByVal oAppOption As CAppOption) As V4Device.UserAuth.Parameter.CAuthUserSetting

      ' This is the same chain as in ConvertItem but applied to the settings object alone. dest is
      ' ByRef and is handed to the final stage together with oAppOption.
      Dim v50Dest As V4Device.UserAuth.Parameter.CAuthUserSetting = V4DataConvertv5211.V30toV50.UserAuth.CUser.ConvertAuthUserSetting( _
                                                                                                                V3DataConvertV30.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                                                                                                V2DataConvertV23.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), _
                                                                                                                                dest, oAppOption)

      ' This mirrors the override in ConvertItem: each of the six flags takes
      ' source.FunctionLimit.IsEnableOther. Keep the two lists in step if a flag is added or
      ' removed.
      v50Dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
      v50Dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
      v50Dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
      v50Dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
      v50Dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
      v50Dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

      Return v50Dest
    End Function

    ''' <summary>
    ''' 種類別数字カウンタ（ModelNo.1）
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As V2Device.UserAuth.Parameter.CTypeCounter, _
                                             ByRef dest As V4Device.UserAuth.Parameter.CTypeCounter) As V4Device.UserAuth.Parameter.CTypeCounter

      ' Unlike the settings conversion, the counters get no flag override and no application
      ' options. The result is whatever the 5.0 stage returns.
      Return V4DataConvertv5211.V30toV50.UserAuth.CUser.ConvertTypeCounter(V3DataConvertV30.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                                                                                                                V2DataConvertV23.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' サイズ別数字カウンタ（ModelNo.67）
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As V2Device.UserAuth.Parameter.CSizeCounter, _
                                             ByRef dest As V4Device.UserAuth.Parameter.CSizeCounter) As V4Device.UserAuth.Parameter.CSizeCounter

      ' This is the same chain as ConvertTypeCounter, applied to the per-size counter. Only the
      ' final stage receives dest.
      Return V4DataConvertv5211.V30toV50.UserAuth.CUser.ConvertSizeCounter(V3DataConvertV30.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                                                                                                                V2DataConvertV23.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

  End Class
End Namespace
