' Converts user-authentication user data from the v2.0 object model to v5.0 by chaining the
' v20toV23, v23toV30 and v30toV50 converters. The application option object goes only to the final
' v30toV50 step, because the earlier steps take none. ConvertItem and ConvertAuthUserSetting then
' overwrite six v5.0 function-limit flags with the v2.0 source's single IsEnableOther value. The
' collection and counter methods pass data straight through the chain with no such adjustment.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports v20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV50.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection( _
            sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
            oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection

            Dim v30list As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' The source list becomes a v3.0 collection before oAppOption is used at all, and only
            ' v30toV50.CreateCollection receives it. Items converted here do not get the
            ' IsEnableOther copy that ConvertItem performs.
            v30list = v23toV30.UserAuth.CUser.CreateCollection(v20toV23.UserAuth.CUser.CreateCollection(sourceList))

            Return v30toV50.UserAuth.CUser.CreateCollection(v30list, oAppOption)
        End Function

        Public Shared Function MoveCollection( _
            sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
            intStartIndex As Integer, _
            oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim v30list As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' As in CreateCollection, the whole list is converted to v3.0 first. Only the final
            ' step writes into destList from intStartIndex, and its Integer result is returned
            ' unchanged.
            v30list = v23toV30.UserAuth.CUser.CreateCollection(v20toV23.UserAuth.CUser.CreateCollection(sourceList))

            Return v30toV50.UserAuth.CUser.MoveCollection(v30list, destList, intStartIndex, oAppOption)

        End Function

        Public Shared Function ConvertItem( _
            source As v2.DataObject.Device.UserAuth.CUserInfo, _
            dest As v4.DataObjectV50.Device.UserAuth.CUserInfo, _
            oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.CUserInfo

            Dim v30obj As v3.DataObjectV30.Device.UserAuth.CUserInfo
            Dim v50obj As v4.DataObjectV50.Device.UserAuth.CUserInfo

            ' The inner steps receive Nothing as their target, so dest is touched only by the
            ' v30toV50 step on the next line.
            v30obj = v23toV30.UserAuth.CUser.ConvertItem(v20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' The v30toV50 result is produced first and adjusted afterwards. The six FunctionLimit
            ' assignments that follow must stay after this call, or it would replace the values
            ' they set.
            v50obj = v30toV50.UserAuth.CUser.ConvertItem(v30obj, dest, oAppOption)
            '20の件数からボタン権限設定、アプリケーション権限設定の値を取得する。
            v50obj.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Every one of these flags takes the original v2.0 source's IsEnableOther, not a value
            ' from the converted objects. If IsEnableOther is True, AddressManualInput, ScanToUsb,
            ' MobilePrint, WebBrowser, UsbRead and AuthDevice all end up True, whatever the
            ' v30toV50 step had set.
            v50obj.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v50obj.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v50obj.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v50obj.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v50obj.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return v50obj
        End Function

        Public Shared Function ConvertAuthUserSetting(source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            Dim v23_obj As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim v30_obj As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim v50_obj As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            ' The same chain is applied to a single authentication setting, with both
            ' intermediates built from a Nothing target.
            v23_obj = v20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            v30_obj = v23toV30.UserAuth.CUser.ConvertAuthUserSetting(v23_obj, Nothing)
            ' The flag assignments below follow this call and again copy
            ' source.FunctionLimit.IsEnableOther into all six flags. This is the same override
            ' ConvertItem applies at the user level.
            v50_obj = v30toV50.UserAuth.CUser.ConvertAuthUserSetting(v30_obj, dest, oAppOption)
            '20の件数からボタン権限設定の値を取得する。
            v50_obj.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            v50_obj.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            v50_obj.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            v50_obj.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            v50_obj.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            v50_obj.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return v50_obj
        End Function

        Public Shared Function ConvertTypeCounter(source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            Dim v23_obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim v30_obj As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' The v5.0 result is assigned back to the ByRef dest before returning. Afterwards the
            ' caller's variable and the return value refer to the same object.
            v23_obj = v20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            v30_obj = v23toV30.UserAuth.CUser.ConvertTypeCounter(v23_obj, Nothing)
            dest = v30toV50.UserAuth.CUser.ConvertTypeCounter(v30_obj, dest)

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            Dim v23_obj As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim v30_obj As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' This follows the same pattern as ConvertTypeCounter: convert through v2.3 and v3.0,
            ' store the v5.0 result in dest, then return it.
            v23_obj = v20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            v30_obj = v23toV30.UserAuth.CUser.ConvertSizeCounter(v23_obj, Nothing)
            dest = v30toV50.UserAuth.CUser.ConvertSizeCounter(v30_obj, dest)

            Return dest
        End Function

    End Class
End Namespace
