' Converts V20 user-authentication user data into V50 objects through the V20 -> V23, V23 -> V30
' and V30 -> V50 stage converters. This covers user collections, single users, and their auth
' setting, type counter and size counter parameters; the app option is passed only to the final
' stage. After the chain, the single-user and auth-setting converters overwrite six V50
' function-limit flags with the V20 IsEnableOther value, so those V50 permissions follow that one
' V20 switch. The collection converters do not run that copy. Methods are Shared and keep no
' state.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V20toV50.UserAuth
Public Class CUser

    '----------------------------------------------------------------------
    'V20 -> V50
    '----------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
        Dim objV23 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' The V20 -> V23 result feeds straight into V23 -> V30, so objV23 holds a V30 collection.
        ' Items built here go only through the V30 -> V50 CreateCollection, without this class's
        ' IsEnableOther copy.
        objV23 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        'V30 to V50
        CreateCollection = v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(objV23, oAppOption)

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        'Convert V20 to V30
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' The whole source list is converted to V30 before anything is moved; the return value and
        ' the use of intStartIndex and oAppOption belong to the V30 -> V50 MoveCollection.
        objV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        'Convert V30 to V50
        MoveCollection = v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(objV30, destList, intStartIndex, oAppOption)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.CUserInfo
        'Convert V20 to V30
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo
        ' The first two stages get Nothing as destination, so only the final stage touches the
        ' caller's dest.
        objV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        'Convert V30 to V50
        Dim objV50 As v4.DataObjectV50.Device.UserAuth.CUserInfo
        objV50 = v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(objV30, dest, oAppOption)

        ' These six assignments read the original V20 source, not the intermediate objects, and
        ' replace whatever the chain set. For example, IsEnableOther = False makes all six V50
        ' flags False. source.AuthUserSetting.FunctionLimit and the returned objV50 must not be
        ' Nothing, or these lines throw a NullReferenceException.
        objV50.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        objV50.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        objV50.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        objV50.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        objV50.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        objV50.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        ConvertItem = objV50
    End Function

    ''' <summary>
    ''' Same chain and same six-flag copy as ConvertItem, applied to an auth setting on its own;
    ''' dest is ByRef and is passed only to the final stage.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objV23, Nothing)
        Dim objV50 As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        objV50 = v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(objV30, dest, oAppOption)

        ' Reads source.FunctionLimit from the V20 object, so it must be set; one V20 value fans
        ' out to six V50 flags.
        objV50.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        objV50.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        objV50.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        objV50.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        objV50.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        objV50.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

        ConvertAuthUserSetting = objV50
    End Function

    ''' <summary>
    ''' The counter converters use the CUser stage converters, not the CTrack ones, and add no
    ''' mapping after the chain.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objV23, Nothing)
        ConvertTypeCounter = v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(objV30, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objV23, Nothing)
        ConvertSizeCounter = v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(objV30, dest)
    End Function

End Class
End Namespace
