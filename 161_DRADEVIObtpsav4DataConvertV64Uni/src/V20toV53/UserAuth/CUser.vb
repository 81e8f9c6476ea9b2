' Converts V20 user records, their authentication settings and their counters to V53 through the
' V20 to V23, V23 to V30 and V30 to V53 converters in turn. The application option object reaches
' only the final stage, and only in the collection, item and auth-setting methods. ConvertItem and
' ConvertAuthUserSetting then overwrite six V53 function-limit flags from the original V20 source.
' Those flags therefore reflect the V20 value rather than anything the chain produced.
Namespace V20toV53.UserAuth
Public Class CUser

    Public Shared Function CreateCollection( _
            ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

        ' The list is converted as a whole through both earlier stages before the option object is
        ' used.
        Dim v30List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        v30List = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(v30List, oAppOption)

    End Function

    Public Shared Function MoveCollection( _
                             ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                             ByRef destList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                             ByVal intStartIndex As Integer, _
                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim v30List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' The V30 list is built the same way as in CreateCollection. Only the last stage receives
        ' destList, intStartIndex and the option object, and its Integer result is passed back as
        ' is.
        v30List = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection( _
                    v30List, destList, intStartIndex, oAppOption)

    End Function

    ''' <summary>
    ''' dest is ByVal here, so a new object made by the final stage reaches the caller only through
    ''' the returned v53Set.
    ''' </summary>
    Public Shared Function ConvertItem( _
            ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
            ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfo

        Dim v30Set As v3.DataObjectV30.Device.UserAuth.CUserInfo
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

        Dim v53Set As v4.DataObjectV53.Device.UserAuth.CUserInfo
        v53Set = DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem( _
                v30Set, dest, oAppOption)

        ' These six flags are read from the V20 source, not from the converted result, and all
        ' take the one IsEnableOther value. For example, if it is True, then address manual input,
        ' scan to USB, mobile print, web browser, USB read and auth device all become True.
        ' source.AuthUserSetting, its FunctionLimit and the returned v53Set must not be Nothing,
        ' or these lines throw a NullReferenceException.
        v53Set.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v53Set.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v53Set.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v53Set.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v53Set.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v53Set.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        Return v53Set

    End Function

    Public Shared Function ConvertAuthUserSetting( _
            ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

        Dim v30Set As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Dim v53Set As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

        ' The final stage gets the caller's dest and option object. Its result must not be
        ' Nothing, because its FunctionLimit is written next.
        v53Set = DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting( _
                v30Set, dest, oAppOption)

        ' This is the same six-flag override as in ConvertItem, read here from
        ' source.FunctionLimit directly because the source is the setting itself rather than a
        ' user record.
        v53Set.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        v53Set.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        v53Set.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        v53Set.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        v53Set.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        v53Set.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

        Return v53Set

    End Function

    Public Shared Function ConvertTypeCounter( _
            ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        Dim v30Set As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Type counters here, and size counters below, go through the CUser converters of each
        ' stage with no option object and no flag override.
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter( _
                v30Set, dest)

    End Function

    Public Shared Function ConvertSizeCounter( _
            ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        Dim v30Set As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter( _
                v30Set, dest)

    End Function
End Class
End Namespace
