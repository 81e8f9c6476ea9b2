' Converts v2 user-authentication data (CUserInfo items and their collections, per-user settings
' and counters) to V74 through the V20 to V23, V23 to V30 and V30 to V74 converters in turn. The
' v2 application option object is handed only to the final stage. ConvertItem and
' ConvertAuthUserSetting also post-process the chain's result, setting six V4 function limits from
' the single v2 IsEnableOther flag. The collection methods do not apply this step themselves and
' return whatever the V74 stage produces.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V20toV74.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Convert CUserInfoCollection ( V2, V3 --> V4 )
        ''' </summary>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks>11/14/2006</remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection


            ' oAppOption travels with the V30 collection into the V74 step. The V23 and V30
            ' collection steps take only the list.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CUser.CreateCollection( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        ''' <summary>
        ''' Convert CUserInfoCollection list ( V2, V3 --> V4 )
        ''' </summary>
        ''' <param name="intStartIndex"></param>
        ''' <returns>Index last line</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The two earlier stages build full intermediate collections. Only the V74 stage moves
            ' items into destList from intStartIndex, and its integer result is returned
            ' unchanged.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CUser.MoveCollection( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                   destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' Chuyển đổi CUserInfo
        ''' </summary>
        ''' <returns>CUserInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV74.Device.UserAuth.CUserInfo
            ' Holds the chain's result so it can be adjusted before returning. The adjustments
            ' below need it to be an object whose AuthUserSetting.FunctionLimit is set. The v2
            ' source must offer the same path.
            Dim cUserInfoV74 As psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            ' Both intermediate destinations are typed Nothing, so the only destination object
            ' that reaches the V74 stage is the caller's dest.
            cUserInfoV74 = psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CUser.ConvertItem( _
                           psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                           psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.CUserInfo)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.CUserInfo)), dest, oAppOption)

            ' Update setting follow V4 (US028777)
            ' Set the same with IsEnableOther for all V4 menu's
            cUserInfoV74.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Each limit is read from the original v2 source, not from the converted object.
            ' Because it is written after the chain, it replaces whatever the chain chose.
            ' Example: a v2 user with IsEnableOther False ends with all six limits False: manual
            ' address input, scan to USB, mobile print, web browser, USB read and auth device.
            cUserInfoV74.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            cUserInfoV74.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            cUserInfoV74.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            cUserInfoV74.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            cUserInfoV74.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' EndCode(US028777)

            Return cUserInfoV74
        End Function

        ''' <summary>
        ''' Convert CAuthUserSetting ( V2, V3 --> V4 )
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>11/14/2006</remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            ' This is the same post-processing as ConvertItem, applied to a standalone settings
            ' object rather than one nested in a user.
            Dim cAuthUserSettingV74 As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            ' This is the result of the three-stage chain. oAppOption is given only to the V30 to
            ' V74 converter.
            cAuthUserSettingV74 = psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CUser.ConvertAuthUserSetting( _
                                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting)), dest, oAppOption)
            ' Update setting follow V4 (US028777)
            ' Set the same with IsEnableOther for all V4 menu's
            cAuthUserSettingV74.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' These six writes must follow the chain call. Since they all read
            ' source.FunctionLimit.IsEnableOther, toggling that one v2 flag flips all six V4
            ' limits together.
            cAuthUserSettingV74.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            cAuthUserSettingV74.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            cAuthUserSettingV74.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            cAuthUserSettingV74.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            cAuthUserSettingV74.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            ' EndCode(US028777)

            Return cAuthUserSettingV74

        End Function

        ''' <summary>
        ''' Copy a TypeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>new add item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            ' Counter converters here go through each stage's CUser class, not CTrack, although
            ' the signatures match.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CUser.ConvertTypeCounter( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter)), dest)


        End Function

        ''' <summary>
        ''' Copy a SizeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>new add item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters take the same CUser chain, with dest passed ByRef only to the final
            ' stage.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CUser.ConvertSizeCounter( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter)), dest)

        End Function
    End Class
End Namespace
