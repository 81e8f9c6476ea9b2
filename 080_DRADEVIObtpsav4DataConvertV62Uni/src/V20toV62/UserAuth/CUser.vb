Namespace V20toV62.UserAuth
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV62.Device.UserAuth.CUserInfoCollection
        Return V30toV62.UserAuth.CUser.CreateCollection(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
    End Function

    ''' <summary>
    ''' Converts sourceList to a v3.0 collection first, then hands it with destList, intStartIndex
    ''' and oAppOption to the V62 MoveCollection, whose Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Return V30toV62.UserAuth.CUser.MoveCollection(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                                                                                               destList, intStartIndex, oAppOption)
    End Function

    Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV62.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV62.Device.UserAuth.CUserInfo
        Dim destV62 As DataObjectV62.Device.UserAuth.CUserInfo

        ' The chain must finish before the flag assignments below, so that those assignments are
        ' the last writes to these six flags in the returned object.
        destV62 = V30toV62.UserAuth.CUser.ConvertItem(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
        ' Reads from the original v2.0 source, not from the converted object. For example,
        ' IsEnableOther = True gives True for address manual input, scan to USB, mobile print, web
        ' browser, USB read and auth device, whatever the chain set, and False gives False for all
        ' six. source.AuthUserSetting, its FunctionLimit and the chain's result must all be
        ' non-Nothing here.
        destV62.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        destV62.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        destV62.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        destV62.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        destV62.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        destV62.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        Return destV62
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting
        Dim destV62 As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting
        destV62 = V30toV62.UserAuth.CUser.ConvertAuthUserSetting( _
                  bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                  bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
                  Nothing), dest, oAppOption)
        ' Applies the same six-flag rule as ConvertItem to a standalone authentication setting,
        ' taking the flags from the v2.0 source, so source.FunctionLimit must not be Nothing.
        destV62.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        destV62.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        destV62.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        destV62.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        destV62.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        destV62.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
        Return destV62
    End Function

    ''' <summary>
    ''' Counters need no flag adjustment, so the chain's result is returned as it is.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
        Return V30toV62.UserAuth.CUser.ConvertTypeCounter(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
        Return V30toV62.UserAuth.CUser.ConvertSizeCounter(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
