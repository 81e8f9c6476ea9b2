' Converts user data from the v2 objects to V64: user-info collections, single users, auth user
' settings, and type and size counters. Each method chains the V20toV23, V23toV30 and V30toV64
' CUser converters, and the app option, where taken, is passed only to the last stage. ConvertItem
' and ConvertAuthUserSetting then overwrite six V64 function-limit flags with the v2 IsEnableOther
' value. For those two methods the chain must run first and the overrides afterwards.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV64.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV64.Device.UserAuth.CUserInfoCollection
            Dim source_V30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' oAppOption is applied only here, after the two earlier stages have built the V30
            ' collection.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.CreateCollection(source_V30, oAppOption)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection _
                                               , ByRef destList As DataObjectV64.Device.UserAuth.CUserInfoCollection _
                                               , ByVal intStartIndex As Integer _
                                               , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' As in CreateCollection, the full source list is converted to V30 before any moving.
            ' Only the final stage sees destList, intStartIndex and oAppOption, and it supplies
            ' the returned Integer.
            Dim Source_V30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.MoveCollection(Source_V30, destList, intStartIndex, oAppOption)
        End Function
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV64.Device.UserAuth.CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV64.Device.UserAuth.CUserInfo
            ' Both intermediate stages receive Nothing as their destination, so only their return
            ' values carry data forward. Because dest is ByVal, the caller gets the converted
            ' object only from the return value.
            Dim source_V30 As DataObjectV30.Device.UserAuth.CUserInfo = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            Dim Result As DataObjectV64.Device.UserAuth.CUserInfo = DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.ConvertItem(source_V30, dest, oAppOption)
            ' These six assignments run after the chain, so they replace whatever the V64 stage
            ' set, and all of them read the original v2 source. For example, IsEnableOther True on
            ' the source makes all six flags True on the result, and False makes all six False.
            ' Result, its AuthUserSetting and its FunctionLimit must not be Nothing, or this line
            ' throws a NullReferenceException.
            Result.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Result.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Result.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Result.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Result.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Result.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return Result
        End Function
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting
            Dim _Source As DataObject.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim _DestV30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim _Destv23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Applies the same three-stage hand-off as ConvertItem to the auth user setting alone;
            ' the ByRef slots set to Nothing are not read afterwards.
            Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(_Source, _Destv23)
            Dim _temp As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(_dest, _temp)
            Dim Result As DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.ConvertAuthUserSetting(_DestV30, dest, oAppOption)
            ' Applies the same six-flag override as ConvertItem, taken from
            ' source.FunctionLimit.IsEnableOther and placed after the chain so it wins over the
            ' converted values.
            Result.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            Result.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            Result.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            Result.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            Result.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            Result.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return Result
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
            Dim _Source As DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            Dim _DestV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim _Destv23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Goes through the CUser counter converters of each version, which are separate from
            ' the CTrack ones used for the same counter types.
            Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(_Source, _Destv23)
            Dim _temp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(_dest, _temp)
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.ConvertTypeCounter(_DestV30, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
            Dim _Source As DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            Dim _DestV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim _Destv23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Runs the size counter through the same chain; only the final stage's result and its
            ' effect on dest reach the caller.
            Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(_Source, _Destv23)
            Dim _temp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(_dest, _temp)
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.ConvertSizeCounter(_DestV30, dest)
        End Function
    End Class
End Namespace
