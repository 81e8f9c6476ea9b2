' Converts V20 user records, user collections and their per-user settings and counters to V53 by
' chaining the V20-to-V23, V23-to-V30 and V30-to-V53 converters, passing the application options
' only to the last hop. CreateCollection, ConvertItem and ConvertAuthUserSetting then overwrite
' six function-limit flags on the converted result with the V20 IsEnableOther value, so those
' flags never keep what the chain produced. MoveCollection and the two counter methods return the
' chain's result without that overwrite.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Namespace V20toV53.UserAuth
Public Class CUser
    Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
        ' The whole list is converted first, and the flag pass below then walks it by position.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        ' As in ConvertItem, the six flags of each user copy the V20 IsEnableOther value.
        For i As Integer = 0 To sourceList.Count - 1
            With result(i).AuthUserSetting.FunctionLimit
                .IsEnableAddressManualInput = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                .IsEnableScanToUsb = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                .IsEnableMobilePrint = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                .IsEnableWebBrowser = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                .IsEnableUsbRead = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                .IsEnableAuthDevice = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
            End With
        Next
        Return result
    End Function

    ''' <summary>
    ''' No flag overwrite happens here, so users moved into destList keep whatever the V30-to-V53
    ''' MoveCollection set. The Integer result is that hop's return value.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
            destList, intStartIndex, oAppOption)
    End Function

    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
        ' dest is ByVal, so the converted user reaches the caller only through the returned
        ' object.
        Dim iUserInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)

        ' These assignments run after the chain, so they override any value the hops set. One V20
        ' flag fans out to the six V53 flags.
        iUserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        iUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        iUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        iUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        iUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        iUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        Return iUserInfo

    End Function

    Public Shared Function ConvertAuthUserSetting(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
        ' This is the same chain for a single setting block. Here dest is ByRef and goes to the
        ' last hop, while the flag overwrite below always acts on the returned object iVal.
        Dim iVal As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting _
            = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)

        ' This reads source.FunctionLimit directly, so the same IsEnableOther fan-out applies when
        ' only the setting block is converted. For example, IsEnableOther False sets all six flags
        ' to False.
        iVal.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        iVal.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        iVal.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        iVal.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        iVal.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        iVal.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

        Return iVal

    End Function

    Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        ' Counter conversion has no flag fix-up: the result is the last hop's return value as is.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter( _
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function


    Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter( _
         DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
         DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
