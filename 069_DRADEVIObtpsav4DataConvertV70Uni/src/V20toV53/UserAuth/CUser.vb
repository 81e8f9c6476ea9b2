' Converts v2 user data into V53 objects through the V20toV23, V23toV30 and V30toV53 converters,
' in that order. This covers user info collections, single users, per-user auth settings, and type
' and size counters. The app option object and the caller's dest or destination list go only to
' the last stage. For a single user and for an auth user setting, the code then overwrites six
' function-limit permissions in the V53 result with the v2 source's IsEnableOther value. In this
' file the collection create and move paths use the chain alone, with no such follow-up step.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth

Namespace V20toV53.UserAuth
Public Class CUser

#Region " Methods "

#Region " Public Shared Methods(Create, Move, Convert) "

    '---Create(1 collection)---
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
        ' oAppOption reaches only the V30toV53 CreateCollection. The V20toV23 and V23toV30 stages
        ' are called with the source list alone.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                oAppOption)
    End Function

    '---Move(1 collection object)---
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                        ByRef destList As CUserInfoCollection, _
                                        ByVal intStartIndex As Integer, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        ' The intermediate collections are built with CreateCollection. Only the final stage moves
        ' them into destList from intStartIndex, using oAppOption, and the Integer it returns is
        ' passed back unchanged.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                destList, _
                intStartIndex, _
                oAppOption)
    End Function

    '---Convert(1 object)---
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                        ByVal dest As CUserInfo, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
        ' The lines after this chain read source.AuthUserSetting.FunctionLimit and
        ' result.AuthUserSetting.FunctionLimit without checks. Both paths must therefore be
        ' non-Nothing, or a NullReferenceException is thrown after the conversion has already run.
        Dim result As CUserInfo = DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), _
                Nothing), _
                dest, _
                oAppOption)
        ' The v2 source has one IsEnableOther flag where V53 has six separate permissions, so each
        ' of the six is set from that single flag. These assignments replace whatever the chain
        ' put there. For example, a v2 user with IsEnableOther = False comes out with address
        ' manual input, scan to USB, mobile print, web browser, USB read and auth device all
        ' False.
        result.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        result.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        result.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        result.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        result.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        result.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' The returned object is the one the V30toV53 stage produced, now carrying the patched
        ' permissions.
        Return result
    End Function

    '---Convert(1 object)---
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                        ByRef dest As CAuthUserSetting, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
        ' This is the same chain as ConvertItem, but applied to a single auth user setting rather
        ' than a whole user. Only the last stage gets dest and oAppOption.
        Dim result As CAuthUserSetting = DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
                Nothing), _
                dest, _
                oAppOption)
        ' IsEnableOther is fanned out to the same six permissions as in ConvertItem, this time
        ' directly on result.FunctionLimit. Both source.FunctionLimit and result.FunctionLimit
        ' must be non-Nothing.
        result.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        result.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        result.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        result.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        result.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        result.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
        Return result
    End Function

    '---Convert(1 object)---
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As CTypeCounter) As CTypeCounter
        ' Counters take no app option. The two early stages get Nothing as dest and the last stage
        ' gets the caller's dest.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
                Nothing), _
                dest)
    End Function

    '---Convert(1 object)---
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As CSizeCounter) As CSizeCounter
        ' Size counters follow the same three-stage pattern, and the final stage's result is
        ' returned unchanged.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
                Nothing), _
                dest)
    End Function

#End Region

#End Region

End Class
End Namespace
