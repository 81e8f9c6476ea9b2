' Converts v2.0 user-auth user data (user items and collections, user settings, type and size
' counters) to the v5.0 model by chaining the v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v5.0
' converters, each stage's return value feeding the next. The application option reaches only the
' final stage, and only the collection, user item and user setting methods take it. ConvertItem
' and ConvertAuthUserSetting then overwrite six v5.0 function-limit flags with the v2.0 source's
' single IsEnableOther flag, so that one v2.0 value decides all six.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV50.UserAuth
Public Class CUser
    ''' <summary>
    ''' ユーザー情報コレクション生成
    ''' </summary>
    ''' <param name="sourceList">比較元</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換後コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection _
                                     , ByVal oAppOption As CAppOption _
                                     ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
        ' oAppOption goes only to the v3.0-to-v5.0 stage; the two earlier stages take just the
        ' collection. This wrapper applies no IsEnableOther override on the collection path.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
    End Function

    ''' <summary>
    ''' コレクションコピー
    ''' </summary>
    ''' <param name="sourceList">比較元</param>
    ''' <param name="destList">変換先コレクション</param>
    ''' <param name="intStartIndex">変換開始位置</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換後コレクションの変換数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection _
                                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection _
                                            , ByVal intStartIndex As Integer _
                                            , ByVal oAppOption As CAppOption _
                                  ) As Integer
        ' The v2.0 list is first turned into a whole v3.0 collection. The final stage then moves
        ' it into destList from intStartIndex, and its count is returned. This path has no
        ' IsEnableOther override either.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
    End Function

    ''' <summary>
    ''' ユーザー情報
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CUserInfo _
                                       , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo _
                                       , ByVal oAppOption As CAppOption _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
        Dim data As v4.DataObjectV50.Device.UserAuth.CUserInfo
        ' The chain runs first and its result is then partly overwritten, so the override lines
        ' must stay after this call. data must be non-null, and so must source, its
        ' AuthUserSetting and FunctionLimit, because the following lines dereference them
        ' directly.
        data = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
        'v2.0 -> v5.0の時特別処理　bug14033修正
        data.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' With the line above, six v5.0 permissions are all set from IsEnableOther. If the v2.0
        ' user had IsEnableOther = False, then manual address input, scan to USB, mobile print,
        ' web browser, USB read and auth device are all False afterwards, whatever the chain
        ' produced.
        data.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        data.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        data.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        data.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        data.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
        Return data
    End Function

    '********************************************************************************
    '* @概要 ユーザー設定のConvert
    '* @引数   source    ：変換元
    '*         dest      ：変換先
    '*         oAppOption：アプリケーションオプション
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                                               , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting _
                                               , ByVal oAppOption As CAppOption _
                                  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

        ' Applies the same override as ConvertItem, here to a bare user setting. dest is ByRef
        ' here but ByVal in ConvertItem.
        Dim data As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        data = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
        'v2.0 -> v5.0の時特別処理　bug14033修正
        data.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        ' Each of these flags copies source.FunctionLimit.IsEnableOther, so a True source enables
        ' all six and a False one disables all six.
        data.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        data.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        data.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        data.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        data.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
        ' Returns data, which is the chain's result after the overrides.
        Return data

    End Function

    '********************************************************************************
    '* @概要 タイプ履歴のConvert
    '* @引数   source    ：変換元
    '*         dest      ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter _
                                  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

        ' Counters pass through the three stages with no option and no override; only the final
        ' stage receives dest.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    '********************************************************************************
    '* @概要 サイズ履歴のConvert
    '* @引数   source    ：変換元
    '*         dest      ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                              , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
                                  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters use the same chain as type counters, with dest given only to the
        ' v3.0-to-v5.0 stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
