' Upgrades V2 user records, their authentication settings and their usage counters to V5.3 by
' nesting existing converters for V2.0 to V2.3, V2.3 to V3.0 and V3.0 to V5.3. Application-option
' data is forwarded only to the final stage. ConvertItem and ConvertAuthUserSetting then overwrite
' six V5.3 function-limit flags from the one V2 IsEnableOther flag, which they read directly from
' the original V2 source. MoveCollection converts the full list to V3.0 before the last stage
' places it into an existing V5.3 list, and the class keeps no state.
Imports DRADEVIO.bt.psa.v2 '(v4)DataConvertV63->DataConvertV23
Imports DRADEVIO.bt.psa.v3 '(v4)DataConvertV63->DataConvertV30
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V20toV53.UserAuth
    Public Class CUser
        '*************************************************************************************************
        '機能：ユーザ情報クラスの一覧を生成する
        '
        '引数： IN   :sourceList    ユーザ情報クラス一覧(V1)
        '       IN   : oAppOption    アプリケーションオプションのデータ
        '
        '戻り値： ユーザー情報クラス一覧(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfoCollection

            ' oAppOption is passed only to the V3.0-to-V5.3 stage, because the earlier converters
            ' have no parameter for it. Options can therefore affect only the last step of the
            ' conversion.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                   DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)

        End Function

        '*************************************************************************************************
        '機能：ユーザ情報クラスの一覧を移動する
        '
        '引数： IN   :sourceList    ユーザ情報クラス一覧(V1)
        '       OUT :destList　     ユーザー情報クラス一覧(V5.3)
        '       IN   :intStartIndex 移動元一覧の開始インデックス
        '       IN   : oAppOption    アプリケーションオプションのデータ
        '戻り値： 長さ
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The first two stages create a complete V3.0 collection. The final stage's
            ' MoveCollection then places it into destList starting at intStartIndex, applies
            ' oAppOption, and supplies the Integer result.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                   DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)

        End Function
        '*************************************************************************************************
        '機能：ユーザ情報クラスの要素を設定する
        '
        '引数： IN   :source    ユーザー数情報クラス(V1)
        '       IN  :dest      ユーザー数情報クラス(V5.3)
        '       IN   : oAppOption    アプリケーションオプションのデータ
        '戻り値：   ユーザー情報クラス(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo


            ' Because dest is ByVal, the caller's variable is not replaced here. The converted
            ' object comes back in dest2, which is adjusted below and then returned.
            Dim dest2 As DataObjectV53.Device.UserAuth.CUserInfo = DataConvertV63.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                                              DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)

            ' This adjustment runs after the chain so that the values set here are the final ones;
            ' if it ran first, the last converter could overwrite them. It relies on the final
            ' stage returning an object whose AuthUserSetting and FunctionLimit are set.
            With dest2.AuthUserSetting.FunctionLimit


                ' Six V5.3 flags are all taken from the single V2 IsEnableOther flag, read from
                ' the original source rather than from the chained result. If IsEnableOther is
                ' True, manual address input, scan to USB, mobile print, web browser, USB read and
                ' authentication device all become enabled. If it is False, all six become
                ' disabled, whatever the converters set.
                .IsEnableAddressManualInput = _
                        source.AuthUserSetting.FunctionLimit.IsEnableOther

                .IsEnableScanToUsb = _
                        source.AuthUserSetting.FunctionLimit.IsEnableOther

                .IsEnableMobilePrint = _
                        source.AuthUserSetting.FunctionLimit.IsEnableOther

                .IsEnableWebBrowser = _
                           source.AuthUserSetting.FunctionLimit.IsEnableOther

                .IsEnableUsbRead = _
                           source.AuthUserSetting.FunctionLimit.IsEnableOther

                .IsEnableAuthDevice = _
                           source.AuthUserSetting.FunctionLimit.IsEnableOther

            End With
            Return dest2

        End Function


        '*************************************************************************************************
        '機能：認証環境用ユーザー設定クラスを設定する
        '
        '引数： IN   : source    CAuthUserSetting(V2)
        '       IN  : dest    CAuthUserSetting(V5.3)
        '       IN   : oAppOption    アプリケーションオプションのデータ
        '戻り値：   認証環境用ユーザー設定クラス(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' This is the same nesting as ConvertItem, applied to the authentication settings
            ' object alone. Although dest is ByRef here, the result to use is dest2, the value
            ' returned by the final stage.
            Dim dest2 As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV63.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            ' The override is applied after conversion for the same reason as in ConvertItem. Here
            ' source is the settings object itself, so FunctionLimit is read one level higher than
            ' in ConvertItem.
            With dest2.FunctionLimit
                ' For example, a V2 setting with IsEnableOther False yields a V5.3 setting with
                ' all six flags below False, even if the earlier converters had produced True for
                ' some of them.
                .IsEnableAddressManualInput = _
                        source.FunctionLimit.IsEnableOther

                .IsEnableScanToUsb = _
                        source.FunctionLimit.IsEnableOther

                .IsEnableMobilePrint = _
                        source.FunctionLimit.IsEnableOther

                .IsEnableWebBrowser = _
                           source.FunctionLimit.IsEnableOther

                .IsEnableUsbRead = _
                           source.FunctionLimit.IsEnableOther

                .IsEnableAuthDevice = _
                           source.FunctionLimit.IsEnableOther

            End With
            Return dest2

        End Function
        '*************************************************************************************************
        '機能：タイプ別カウンタークラスを設定する
        '
        '引数： IN   : source    CTypeCounter(V2)
        '       IN  : dest    CTypeCounter(V5.3)
        '
        '戻り値： タイプ別カウンタークラス(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' Counters need no flag adjustment and no application options, so the chained result
            ' is returned directly.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                   DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        '*************************************************************************************************
        '機能：サイズカウンタークラスを設定する
        '
        '引数： IN   : source    CSizeCounter(V2)
        '       IN  : dest    CSizeCounter(V5.3)
        '
        '戻り値： サイズカウンタークラス(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter


            ' Size counters likewise return the final stage's result unchanged.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                   DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
