' Converts V20 user information, user collections, authentication user settings and counters to
' V53 by chaining the V20-to-V23, V23-to-V30 and V30-to-V53 converters, with the application
' option reaching only the final stage. ConvertItem and ConvertAuthUserSetting add a step after
' the chain: six V53 function-limit flags are set from the single V20 IsEnableOther flag, read
' from the original V20 source rather than the V30 intermediate. That step must run after the
' final conversion, because it overwrites what that stage produced.
Namespace V20toV53.UserAuth
    Public Class CUser

        ''' <summary>
        ''' oAppOption is used only by the V30-to-V53 CreateCollection; the first two stages build
        ''' the intermediate collections without it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        ''' <summary>
        ''' Converts sourceList to V30 with the first two stages' CreateCollection, then the final
        ''' MoveCollection places it into destList from intStartIndex and its Integer result is
        ''' returned. Neither this nor CreateCollection calls this class's ConvertItem, so the
        ''' function-limit step there is not applied by these wrappers.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' source and its AuthUserSetting.FunctionLimit are dereferenced directly after the chain,
        ''' so they must be non-null, and the final stage must return an object; dest is ByVal, so
        ''' callers should use the returned value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

            ' 変換元から一旦変換先クラスと同じバージョンの変換元クラスに変換する
            Dim objSourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

            ' バージョン間のデータコピーを行う
            Dim objDestV53 As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(objSourceV30, dest, oAppOption)
            ' Example: if the V20 IsEnableOther is False, then address manual input, scan to USB,
            ' mobile print, web browser, USB read and auth device all end up False in V53,
            ' whatever the final stage set.
            objDestV53.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDestV53.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDestV53.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDestV53.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Added for 50782(Flash ROM Based)
            objDestV53.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDestV53.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            '終了
            Return objDestV53

        End Function

        ''' <summary>
        ''' Same pattern as ConvertItem, applied to a standalone authentication user setting;
        ''' source.FunctionLimit must be non-null because it is read after the chain.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            ' 変換元から一旦変換先クラスと同じバージョンの変換元クラスに変換する
            Dim objSourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            ' バージョン間のデータコピーを行う
            Dim objDestV53 As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(objSourceV30, dest, oAppOption)
            ' These six assignments mirror those in ConvertItem; keep both lists in step when a
            ' flag is added or removed.
            objDestV53.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            objDestV53.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            objDestV53.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            objDestV53.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            ' Added for 50782(Flash ROM Based)
            objDestV53.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            objDestV53.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            '終了
            Return objDestV53

        End Function

        ''' <summary>
        ''' Counters go through the plain three-stage chain, with no post-processing and no
        ''' application option.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
