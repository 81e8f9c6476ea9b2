' Converts v2 user records, their collection, auth-user settings and counters to v6.5 through the
' v2.3 and v3.0 step converters. The application option is passed only to the last step, since the
' earlier steps do not take it. After the chain runs, ConvertItem and ConvertAuthUserSetting
' overwrite six function-limit flags on the result with the v2 source's IsEnableOther. Those flags
' therefore follow the single v2 "other" switch, not whatever the chain produced.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.common.Define

Namespace V20toV65.UserAuth
    Public Class CUser

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' Create coppy of collection for new version
        ''' </summary>
        ''' <param name="sourceList">The list to be copied</param>
        ''' <returns>The new version list</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection

            ' The v2 list goes through two CreateCollection steps before the v6.5
            ' CreateCollection, and only that last call uses oAppOption.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The collection is built the same way as in CreateCollection up to v3.0. The last
            ' step's MoveCollection then gets that collection, destList, intStartIndex and
            ' oAppOption, and its Integer result is returned as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
        End Function

#End Region

#Region "CUserInfo"
        ''' <summary>
        ''' dest is ByVal here, so a reassignment inside the last step does not reach the caller's
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo

            Dim oNewUserInfo As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo
            ' The chain must return an object whose AuthUserSetting.FunctionLimit is set, because
            ' the next lines write to it without a check. A Nothing there, or in
            ' source.AuthUserSetting.FunctionLimit, throws a NullReferenceException.
            oNewUserInfo = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
            ' Each of the six flags copies the v2 IsEnableOther and replaces the value the chain
            ' set. For example, IsEnableOther False leaves manual address input, scan to USB,
            ' mobile print, web browser, USB read and auth device all False.
            oNewUserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oNewUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oNewUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oNewUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oNewUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oNewUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' The returned object carries the chain's conversion with the six overridden flags.
            Return oNewUserInfo
        End Function

#End Region

#Region "CAuthUserSetting"
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
            Dim oNewSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
            ' The same chain runs for a standalone auth-user setting, and oAppOption reaches only
            ' the v3.0-to-v6.5 step.
            oNewSetting = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing),
                                                            Nothing), dest, oAppOption)
            ' This repeats the six-flag override from ConvertItem, reading source.FunctionLimit
            ' directly. A change to this mapping must be made in both places for user items and
            ' standalone settings to agree.
            oNewSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            oNewSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            oNewSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            oNewSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            oNewSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            oNewSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return oNewSetting


        End Function
#End Region

#Region "CTypeCounter"
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            ' The counter converters take no application option and return the last step's result
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing),
                                                            Nothing), dest)
        End Function
#End Region

#Region "CSizeCounter"
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            ' This mirrors ConvertTypeCounter for the size counter; the caller's ByRef dest is
            ' seen only by the final step.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing),
                                                            Nothing), dest)
        End Function
#End Region

    End Class
End Namespace
