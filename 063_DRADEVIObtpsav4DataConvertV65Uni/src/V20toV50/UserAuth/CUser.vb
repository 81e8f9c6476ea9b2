' Converts authenticated-user data from the V20 object model to V50 by chaining the V20→V23,
' V23→V30 and V30→V50 converters, with the app option object passed only to the last stage. Each
' Shared method sends its source through the first two stages with Nothing as destination, then
' hands the V30 result and the caller's destination to the V30→V50 stage. ConvertItem and
' ConvertAuthUserSetting then overwrite six function-limit flags on that result with the
' IsEnableOther value of the V20 source, reading the original source rather than any intermediate.
' The methods share no state and need no call order.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter


Namespace V20toV50.UserAuth
    '''-----------------------------------------------------
    ''' <summary>
    ''' 認証ユーザーデータV20→V50変換クラス
    ''' </summary>
    '''-----------------------------------------------------
    Public Class CUser

        '''-----------------------------------------------------
        ''' <summary>
        ''' CUserInfoCollection型データの作成
        ''' </summary>
        ''' <param name="sourceList">変換もとのデータ</param>
        ''' <param name="oAppOption">アプリオプション情報</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
            ' The V30 list is built without the app options; only the V30→V50 stage receives
            ' oAppOption.
            Dim _destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            _destList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' This path calls the V30→V50 collection converter directly, not this class's
            ' ConvertItem, so changes to the flag copying in ConvertItem do not affect collections
            ' built here.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(_destList, oAppOption)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 認証ユーザーデータの移し替え
        ''' </summary>
        ''' <param name="sourceList">変換もとのデータ</param>
        ''' <param name="destList">変換後のデータ(ref)</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">アプリオプション情報</param>
        ''' <returns>データ数</returns>
        '''-----------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The whole source list is converted to V30 before any item is placed into destList.
            Dim _destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            _destList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' destList, intStartIndex and oAppOption are forwarded unchanged and the data count
            ' from the V30→V50 stage is returned as is; as with CreateCollection, the flag copying
            ' in ConvertItem is not part of this path.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(_destList, destList, intStartIndex, oAppOption)
        End Function


        '''-----------------------------------------------------
        ''' <summary>
        ''' 認証ユーザーの変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ</param>
        ''' <param name="oAppOption">アプリオプション</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                    ByVal dest As CUserInfo, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

            ' V30 form of the single user, produced without the caller's dest.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' V50 result that the flag overrides below are applied to before it is returned.
            Dim naraka As CUserInfo

            ' Both intermediate stages get Nothing as destination; only the final stage below sees
            ' dest and oAppOption.
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), _
                     Nothing)
            ' The flag assignments have to come after this call: they replace whatever the V30→V50
            ' stage set for those six permissions, and placing them earlier would let that stage
            ' overwrite them. They read the original V20 source directly, not the converted
            ' intermediates.
            naraka = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(dest30, dest, oAppOption)
            'AddressManualInputが定義されているのは版数54からだが追加すべき権限
            naraka.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            'PrintFromUsb/ScanToUsbの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            'MobilePrintの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            'WebBrowserの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            'UsbReadの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            'AuthDeviceの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Example: a V20 user with IsEnableOther = True comes out with AddressManualInput,
            ' ScanToUsb, MobilePrint, WebBrowser, UsbRead and AuthDevice all enabled; with False
            ' all six are disabled, whatever the V30→V50 stage chose for them.
            Return naraka
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 認証ユーザー設定の変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="oAppOption">アプリオプション</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
            ' V30 form of the settings object alone, built by the same chain that ConvertItem
            ' uses.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim naraka As CAuthUserSetting
            ' The V20 and V23 stages take Nothing as destination, so the caller's dest is
            ' untouched until the final stage.
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
                                    Nothing)
            ' The six overrides that follow are the same ones ConvertItem applies, here made on
            ' naraka.FunctionLimit directly; a permission added to one list and not the other
            ' would make item conversion and setting conversion disagree.
            naraka = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(dest30, dest, oAppOption)
            'AddressManualInputが定義されているのは版数54からだが追加すべき権限
            naraka.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            'PrintFromUsb/ScanToUsbの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            'MobilePrintの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            'WebBrowserの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            'UsbReadの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            'AuthDeviceの追加が先のため、IsEnableOtherでの値で移し替え
            naraka.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            ' Returns the setting with those flags overridden; dest was only handed to the V30→V50
            ' stage, so the returned object is the one to use.
            Return naraka
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' タイプ別カウンタの変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            ' Type-based counters need no app options and get no flag overrides; the chain is the
            ' plain three stages.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
                     Nothing)
            ' Only this last stage sees dest, and its result is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(dest30, dest)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' サイズ別カウンタの変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
            ' Size-based counters follow the same plain chain as the type counters.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
                     Nothing)
            ' Result of the V30→V50 size-counter converter, returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(dest30, dest)
        End Function
    End Class

End Namespace
