' Converts v2 user-auth user records, user settings and their counters to V53 by running them
' through the V20toV23, V23toV30 and V30toV53 converters. Only the last stage writes into the
' caller's destination, and the application option object is handed only to that last stage. For a
' single user and for a user setting, the result is then patched: the v2
' FunctionLimit.IsEnableOther flag is copied into six function-limit flags of the V53 object,
' overwriting what the chain produced. The collection methods here call the stage collection
' converters directly, so they do not apply that copy themselves.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V20toV53.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
        Return V30toV53.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
    End Function


    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' The intermediate collection is built with the V20toV23 and V23toV30 CreateCollection
        ' steps. oAppOption is used only when the final stage moves the items into destList
        ' starting at intStartIndex.
        Return V30toV53.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
    End Function


    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfo

        ' The patch below reads source.AuthUserSetting.FunctionLimit, so source and both of those
        ' members must be non-null for the following lines to run.
        Dim userInfo As v4.DataObjectV53.Device.UserAuth.CUserInfo = V30toV53.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
        ' All six flags take the one v2 value. With IsEnableOther = False, manual address input,
        ' scan to USB, mobile print, web browser, USB read and auth device all end up False,
        ' whatever the stages set.
        userInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        userInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        userInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        userInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        userInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        userInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
        Return userInfo
    End Function


    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

        Dim authUserSetting As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = V30toV53.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
        ' This is the same six-flag copy as in ConvertItem, but read from source.FunctionLimit
        ' directly; keep the two sets of flags in step when adding one.
        authUserSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        authUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        authUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        authUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        authUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        authUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
        Return authUserSetting

    End Function


    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
                                               ) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        ' Counters need no patch and go straight through the three stages.
        Return V30toV53.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

    End Function


    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                               ) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        Return V30toV53.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
