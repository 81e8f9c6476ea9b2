' Converts v2 user records and their authentication settings to V71 through the V20toV23, V23toV30
' and V30toV71 converters in turn. The app options are passed only to the final stage. ConvertItem
' and ConvertAuthUserSetting then overwrite six V71 function limit flags with the single v2
' IsEnableOther value, so that one v2 switch decides all six.
Namespace V20toV71.UserAuth

    ''' <summary>
    ''' CUser の概要の説明です
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV71.Device.UserAuth.CUserInfoCollection
            ' Both intermediate stages build collections without options; oAppOption is first used
            ' by the V30toV71 stage.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The intermediate stages build complete collections with CreateCollection. Only the
            ' last stage moves them into destList from intStartIndex, and its Integer result is
            ' returned.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV71.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV71.Device.UserAuth.CUserInfo
            ' dest is taken ByVal, so the converted user is the returned ret. The lines below need
            ' ret and source.AuthUserSetting.FunctionLimit to be non-Nothing; otherwise a
            ' NullReferenceException is raised.
            Dim ret As v4.DataObjectV71.Device.UserAuth.CUserInfo = v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
            ' The v2 IsEnableOther flag is copied into each of these six V71 flags, replacing
            ' whatever the chain set. If IsEnableOther is False, address manual input, scan to
            ' USB, mobile print, web browser, USB read and auth device all end up False; if it is
            ' True, all six are True.
            ret.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ret.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ret.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ret.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ret.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ret.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return ret
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
            ' This converts the auth user setting on its own and applies the same six-flag
            ' override as ConvertItem. Both paths therefore give equal values for those flags from
            ' the same source.
            Dim ret As v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            ' Requires ret.FunctionLimit and source.FunctionLimit to be non-Nothing; each of the
            ' six flags takes the v2 IsEnableOther value.
            ret.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ret.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            ret.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            ret.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            ret.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            ret.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return ret
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            ' Counters need no options or overrides and pass straight through the three stages,
            ' with dest given only to the last.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
