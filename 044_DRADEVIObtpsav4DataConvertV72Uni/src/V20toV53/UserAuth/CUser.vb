' Converts V2 user records, user collections, per-user authentication settings and counters to V53
' by chaining the V20-to-V23, V23-to-V30 and V30-to-V53 converters. The application option object
' goes only to the last stage. The two methods that handle function limits then overwrite six V53
' function-limit flags with the V2 IsEnableOther value, so both entry points agree on those flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV53.UserAuth

    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As CUserInfoCollection
            ' oAppOption is needed only by the V30-to-V53 stage; the V20 and V23 stages convert
            ' the collection without it.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(V30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' Intermediate collections are built with CreateCollection. The final stage moves them
            ' into destList from intStartIndex, and its Integer result is returned unchanged.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(V30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CUserInfo, _
                           ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo
            ' dest is ByVal, so the result reaches the caller only through objRet.
            Dim objRet As DataObjectV53.Device.UserAuth.CUserInfo = _
                DataConvertV72.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(V30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
            ' These assignments must follow the chain so that they overwrite whatever the final
            ' stage set. All six flags copy the single V2 IsEnableOther value. For example,
            ' IsEnableOther = False gives False for manual address input, scan to USB, mobile
            ' print, web browser, USB read and auth device.
            objRet.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objRet.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objRet.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objRet.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objRet.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objRet.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return objRet
        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                   ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
            ' Uses the same chain as ConvertItem, but for the setting object alone. The ByRef dest
            ' goes only to the last stage, together with oAppOption.
            Dim objRet As CAuthUserSetting = _
               DataConvertV72.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(V30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            ' As in ConvertItem, the six flags are taken from source.FunctionLimit.IsEnableOther
            ' after conversion. The same V2 settings therefore give the same flag values whichever
            ' method is called.
            objRet.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            objRet.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            objRet.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            objRet.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            objRet.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            objRet.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return objRet
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                   ByRef dest As CTypeCounter) As CTypeCounter
            ' Counters get no flag overrides; the result of the V30-to-V53 stage is returned as
            ' is.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(V30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                   ByRef dest As CSizeCounter) As CSizeCounter

            ' Converted through the same three stages, with only the last one given the caller's
            ' dest.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(V30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
