' Converts v2 user-auth user data to the V50 model by passing it through the V20→V23, V23→V30 and
' V30→V50 converters in turn. Only the last stage uses the application option object. The first
' two stages get Nothing as destination and build fresh intermediate objects. ConvertItem and
' ConvertAuthUserSetting then post-process the chained result. The v2 model has a single
' IsEnableOther function-limit flag, and its value is copied onto six separate V50 flags,
' overwriting whatever the chain produced for them.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin

Namespace V20toV50.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfoCollection

        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)

    End Function

    ''' <summary>
    ''' Only the chained stages run here, because the intermediate V30 collection goes straight to
    ''' the final MoveCollection. As a result, this wrapper does not apply the IsEnableOther copy
    ''' that ConvertItem adds. The final stage's integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)

    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo
        Dim user As DataObjectV50.Device.UserAuth.CUserInfo = DataConvertV71.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
        ' These assignments must follow the chained call, since they overwrite its output. For
        ' example, a v2 user with IsEnableOther = True ends with address manual input, scan to
        ' USB, mobile print, web browser, USB read and auth device all True, and False leaves all
        ' six False. The source's AuthUserSetting and FunctionLimit, and those of the returned
        ' user, must not be Nothing, or a NullReferenceException is raised.
        user.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        user.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        user.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        user.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        user.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        user.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
        Return user
    End Function

    ''' <summary>
    ''' Applies the same post-processing as ConvertItem to a bare auth-user setting, reading
    ''' IsEnableOther from source.FunctionLimit directly. Keep both methods' flag lists in step when
    ''' a flag is added.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        Dim userAuthSetting As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV71.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
        userAuthSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        userAuthSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        userAuthSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        userAuthSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        userAuthSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        userAuthSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
        Return userAuthSetting
    End Function

    ''' <summary>
    ''' Counters need no flag fix-up and pass through the three stages, with dest going only to the
    ''' last.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                             ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function


End Class
End Namespace
